// Stand-in replacement of the FarPoint Spread grid, written for TALBENEX from the program's own
// callers (not the vendor's code). Printing: PrintSheet draws a sheet's cells page by page through
// a PrintDocument, to the preview or the printer that the sheet's PrintInfo names.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;

namespace FarPoint.Win.Spread
{
    /// <summary>Page margins in hundredths of an inch.</summary>
    public class PrintMargin
    {
        public int Left { get; set; } = 50;
        public int Top { get; set; } = 50;
        public int Right { get; set; } = 50;
        public int Bottom { get; set; } = 50;
        public int Header { get; set; }
        public int Footer { get; set; }
    }

    public class PrintInfo
    {
        public string JobName { get; set; } = "";
        public string Printer { get; set; } = "";
        public PrintMargin Margin { get; set; } = new PrintMargin();
        public bool Preview { get; set; }
        public bool ShowPrintDialog { get; set; }
        public bool ShowBorder { get; set; } = true;
        public bool ShowGrid { get; set; } = true;
        public bool ShowColumnHeaders { get; set; } = true;
        public bool ShowRowHeaders { get; set; } = true;
    }

    public partial class FpSpread
    {
        public void PrintSheet(int sheetIndex) => PrintSheet(Sheets[sheetIndex < 0 ? ActiveSheetIndex : sheetIndex]);

        public void PrintSheet(SheetView sheet)
        {
            EndEdit(true);
            var info = sheet.PrintInfo ?? new PrintInfo();
            using (var doc = CreatePrintDocument(sheet))
            {
                if (info.ShowPrintDialog)
                    using (var dlg = new PrintDialog { Document = doc, UseEXDialog = true })
                        if (dlg.ShowDialog(FindForm()) != DialogResult.OK) return;
                if (info.Preview)
                {
                    // Mono's print dialog leaves its own controller on the document, and Mono's preview
                    // then prints through that controller instead of its own: the preview starts anew.
                    doc.PrintController = new StandardPrintController();
                    using (var pv = new PrintPreviewDialog { Document = doc, Width = 900, Height = 700 })
                        pv.ShowDialog(FindForm());
                }
                else
                    doc.Print();
            }
        }

        /// <summary>A document that prints the sheet's visible rows and columns, scaled to the page width.</summary>
        internal static PrintDocument CreatePrintDocument(SheetView sheet)
        {
            var info = sheet.PrintInfo ?? new PrintInfo();
            var doc = new PrintDocument { DocumentName = info.JobName == "" ? sheet.SheetName : info.JobName };
            if (info.Printer != "") doc.PrinterSettings.PrinterName = info.Printer;
            // Only the four page margins reach the document in this stub, and PrintMargin's Header
            // and Footer are never read, unlike FarPoint Spread, which uses them to place the page
            // header and footer.
            doc.DefaultPageSettings.Margins = new Margins(info.Margin.Left, info.Margin.Right, info.Margin.Top, info.Margin.Bottom);
            int nextRow = 0;
            doc.BeginPrint += (o, e) => nextRow = 0;
            doc.PrintPage += (o, e) =>
            {
                nextRow = PrintPage(sheet, info, e.Graphics, e.MarginBounds, nextRow, !doc.PrintController.IsPreview);
                e.HasMorePages = nextRow < sheet.RowCount;
            };
            return doc;
        }

        /// <summary>Draws the rows from firstRow on that fit the page; returns the first row left over.
        /// toPrinter: the page goes to the printer, not to a preview.</summary>
        static int PrintPage(SheetView s, PrintInfo info, Graphics g, Rectangle area, int firstRow, bool toPrinter)
        {
            var cols = Enumerable.Range(0, s.ColumnCount).Where(c => s.Columns[c].Visible && s.Columns[c].Width >= 1).ToList();
            bool rowHeads = info.ShowRowHeaders && s.RowHeader.Visible;
            bool colHeads = info.ShowColumnHeaders && s.ColumnHeader.Visible;
            float headW = rowHeads ? Enumerable.Range(0, s.RowHeader.ColumnCount).Sum(i => s.RowHeader.Columns[i].Width) : 0;
            float totalW = headW + cols.Sum(c => s.Columns[c].Width);
            float scale = Math.Min(1f, totalW <= 0 ? 1f : area.Width / totalW);
            var state = g.Save();
            // Mono's printer page is PostScript in points, where Mono puts text at its page-unit position
            // read as points (lines it converts): the printer is drawn on in points, scaled to the
            // hundredths of an inch of the page, and the fonts grow by what that scale takes from them.
            // Mono also sizes a font there by the screen's resolution, dpi/72 times too large.
            float unit = toPrinter ? 0.72f : 1f, grow = 1 / unit;
            if (toPrinter && Type.GetType("Mono.Runtime") != null)
                using (var bmp = new Bitmap(1, 1))
                using (var screen = Graphics.FromImage(bmp)) grow *= 72 / screen.DpiX;
            if (toPrinter) g.PageUnit = GraphicsUnit.Point;
            g.TranslateTransform(area.Left * unit, area.Top * unit);
            g.ScaleTransform(scale * unit, scale * unit);
            float height = area.Height / scale, y = 0;
            var font = SystemFonts.DefaultFont;
            var gridPen = new Pen(s.HorizontalGridLine?.Color ?? Color.LightGray);

            // Column x positions.
            var xs = new Dictionary<int, float>();
            float x = headW;
            foreach (int c in cols) { xs[c] = x; x += s.Columns[c].Width; }

            if (colHeads)
                for (int hr = 0; hr < s.ColumnHeader.RowCount; hr++)
                {
                    float h = s.ColumnHeader.Rows[hr].Height;
                    foreach (int c in cols)
                    {
                        var rect = new RectangleF(xs[c], y, s.Columns[c].Width, h);
                        g.FillRectangle(Brushes.WhiteSmoke, rect);
                        g.DrawRectangle(Pens.Gray, rect.X, rect.Y, rect.Width, rect.Height);
                        string text = hr == s.ColumnHeader.RowCount - 1 ? s.Columns[c].Label : s.ColumnHeader.Cells[hr, c].Text;
                        DrawText(g, text, font, grow, Color.Black, rect, CellHorizontalAlignment.Center, false);
                    }
                    y += h;
                }

            int r = firstRow;
            for (; r < s.RowCount; r++)
            {
                var row = s.Rows[r];
                if (!row.Visible) continue;
                if (y + row.Height > height && r > firstRow) break;
                if (rowHeads)
                {
                    var rect = new RectangleF(0, y, headW, row.Height);
                    g.FillRectangle(Brushes.WhiteSmoke, rect);
                    g.DrawRectangle(Pens.Gray, rect.X, rect.Y, rect.Width, rect.Height);
                    DrawText(g, row.Label, font, grow, Color.Black, rect, CellHorizontalAlignment.Center, false);
                }
                foreach (int c in cols)
                {
                    var rect = new RectangleF(xs[c], y, s.Columns[c].Width, row.Height);
                    if (info.ShowGrid) g.DrawRectangle(gridPen, rect.X, rect.Y, rect.Width, rect.Height);
                    if (!s.HasCell(r, c)) continue;
                    var cell = s.Cells[r, c];
                    if (cell.ColumnSpan > 1 || cell.RowSpan > 1)
                    {
                        for (int i = 1; i < cell.ColumnSpan && c + i < s.ColumnCount; i++) rect.Width += s.Columns[c + i].Visible ? s.Columns[c + i].Width : 0;
                        for (int i = 1; i < cell.RowSpan && r + i < s.RowCount; i++) rect.Height += s.Rows[r + i].Visible ? s.Rows[r + i].Height : 0;
                    }
                    if (!cell.BackColor.IsEmpty)
                        using (var b = new SolidBrush(cell.BackColor)) g.FillRectangle(b, rect);
                    var type = cell.EffectiveType;
                    string text = type is CellType.CheckBoxCellType ? (CellType.CheckBoxCellType.IsTrue(cell.Value) ? "☑" : "☐") : cell.Text;
                    var align = cell.HorizontalAlignment == CellHorizontalAlignment.General && type is CellType.NumberCellType ? CellHorizontalAlignment.Right : cell.HorizontalAlignment;
                    DrawText(g, text, cell.Font ?? font, grow, !cell.ForeColor.IsEmpty ? cell.ForeColor : Color.Black, rect, align, type.Wrap);
                    if (cell.Border != null) PrintBorder(g, cell.Border, rect);
                }
                y += row.Height;
            }
            if (info.ShowBorder) g.DrawRectangle(Pens.Black, 0, 0, x, y);
            gridPen.Dispose();
            g.Restore(state);
            return r;
        }

        static void DrawText(Graphics g, string text, Font font, float grow, Color color, RectangleF rect, CellHorizontalAlignment align, bool wrap)
        {
            if (string.IsNullOrEmpty(text)) return;
            using (var grown = grow == 1 ? null : new Font(font.FontFamily, font.SizeInPoints * grow, font.Style, GraphicsUnit.Point))
            using (var sf = new StringFormat { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.Character })
            using (var b = new SolidBrush(color))
            {
                sf.Alignment = align == CellHorizontalAlignment.Right ? StringAlignment.Far : align == CellHorizontalAlignment.Center ? StringAlignment.Center : StringAlignment.Near;
                if (!wrap) sf.FormatFlags = StringFormatFlags.NoWrap;
                g.DrawString(text, grown ?? font, b, RectangleF.Inflate(rect, -2, 0), sf);
            }
        }

        static void PrintBorder(Graphics g, IBorder border, RectangleF r)
        {
            var s = border.Sides;
            void Line(ComplexBorderSide side, float x1, float y1, float x2, float y2)
            {
                if (side == null || side.Width == 0) return;
                using (var pen = new Pen(side.Color.IsEmpty ? Color.Black : side.Color, side.Width)) g.DrawLine(pen, x1, y1, x2, y2);
            }
            Line(s[0], r.Left, r.Top, r.Left, r.Bottom);
            Line(s[1], r.Left, r.Top, r.Right, r.Top);
            Line(s[2], r.Right, r.Top, r.Right, r.Bottom);
            Line(s[3], r.Left, r.Bottom, r.Right, r.Bottom);
        }
    }
}
