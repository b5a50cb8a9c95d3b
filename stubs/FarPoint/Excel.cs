// Stand-in replacement of the FarPoint Spread grid, written for TALBENEX from the program's own
// callers (not the vendor's code). Excel files: SaveExcel writes the sheets' cells to a real .xls
// (.xlsx when the name says so) and OpenExcel reads one into sheets; both hand on to NPOI.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using FarPoint.Win.Spread.Model;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;
using FpNumber = FarPoint.Win.Spread.CellType.NumberCellType;
using XlCellType = NPOI.SS.UserModel.CellType;

namespace FarPoint.Win.Spread
{
    public partial class FpSpread
    {
        public bool SaveExcel(string fileName) => SaveExcel(fileName, IncludeHeaders.None);

        /// <summary>Writes every sheet to fileName, with the custom header texts headers asks for.</summary>
        public bool SaveExcel(string fileName, IncludeHeaders headers)
        {
            EndEdit(true);
            IWorkbook book = fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
            var styles = new Dictionary<string, ICellStyle>();
            var names = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            if (Sheets.Count == 0) Sheets.Add(new SheetView());
            foreach (SheetView sv in Sheets)
            {
                string name = WorkbookUtil.CreateSafeSheetName(string.IsNullOrEmpty(sv.SheetName) ? "Sheet" : sv.SheetName);
                for (int n = 2; names.Contains(name); n++) name = WorkbookUtil.CreateSafeSheetName(sv.SheetName + n);
                names.Add(name);
                WriteSheet(book, book.CreateSheet(name), sv, headers, styles);
            }
            using (var fs = new FileStream(fileName, FileMode.Create, FileAccess.Write))
                book.Write(fs);
            return true;
        }

        static void WriteSheet(IWorkbook book, ISheet xs, SheetView sv, IncludeHeaders headers, Dictionary<string, ICellStyle> styles)
        {
            bool colHeaders = headers == IncludeHeaders.ColumnHeadersCustomOnly || headers == IncludeHeaders.BothCustomOnly || headers == IncludeHeaders.BothAll;
            bool rowHeaders = headers == IncludeHeaders.RowHeadersCustomOnly || headers == IncludeHeaders.BothCustomOnly || headers == IncludeHeaders.BothAll;
            bool all = headers == IncludeHeaders.BothAll;
            // Custom-only header rows are written when some header cell has a text of its own.
            if (colHeaders && !all)
                colHeaders = Enumerable.Range(0, sv.ColumnHeader.RowCount).Any(hr => Enumerable.Range(0, sv.ColumnCount).Any(c => sv.ColumnHeader.Cells[hr, c].Value != null));
            int top = colHeaders ? sv.ColumnHeader.RowCount : 0;
            int left = rowHeaders ? sv.RowHeader.ColumnCount : 0;

            for (int c = 0; c < sv.ColumnCount; c++)
            {
                xs.SetColumnWidth(left + c, Math.Min(255 * 256, (int)(sv.Columns[c].Width * 256 / 7)));
                if (!sv.Columns[c].Visible) xs.SetColumnHidden(left + c, true);
            }
            if (colHeaders)
                for (int hr = 0; hr < sv.ColumnHeader.RowCount; hr++)
                {
                    var xr = xs.CreateRow(hr);
                    for (int c = 0; c < sv.ColumnCount; c++)
                    {
                        bool last = hr == sv.ColumnHeader.RowCount - 1;
                        string text = last ? (all ? sv.Columns[c].Label : sv.CustomColumnLabel(sv.Columns[c])) : sv.ColumnHeader.Cells[hr, c].Text;
                        if (!string.IsNullOrEmpty(text)) xr.CreateCell(left + c).SetCellValue(text);
                    }
                }
            for (int r = 0; r < sv.RowCount; r++)
            {
                var row = sv.Rows[r];
                var xr = xs.CreateRow(top + r);
                if (row.HeightSet) xr.HeightInPoints = row.Height * 0.75f;
                if (!row.Visible) xr.ZeroHeight = true;
                if (rowHeaders)
                    for (int hc = 0; hc < sv.RowHeader.ColumnCount; hc++)
                    {
                        string text = hc == sv.RowHeader.ColumnCount - 1 && all ? row.Label : sv.RowHeader.Cells[r, hc].Text;
                        if (text != "") xr.CreateCell(hc).SetCellValue(text);
                    }
                for (int c = 0; c < sv.ColumnCount; c++)
                {
                    if (!sv.HasCell(r, c)) continue;
                    var cell = sv.Cells[r, c];
                    if (cell.RowSpan > 1 || cell.ColumnSpan > 1)
                        xs.AddMergedRegion(new CellRangeAddress(top + r, top + r + cell.RowSpan - 1, left + c, left + c + cell.ColumnSpan - 1));
                    if (cell.Value == null) continue;
                    // Only the value reaches the file, plus a number format for dates and number
                    // cell types. Fonts, colours, alignment, borders and formulas are not written
                    // in this stub, whereas Spread's own SaveExcel also exports cell formatting
                    // and formulas.
                    var xc = xr.CreateCell(left + c);
                    object v = cell.Value;
                    switch (v)
                    {
                        case bool b: xc.SetCellValue(b); break;
                        case DateTime d:
                            xc.SetCellValue(d);
                            xc.CellStyle = Style(book, styles, "yyyy-mm-dd");
                            break;
                        case string s: xc.SetCellValue(s); break;
                        case double _: case float _: case decimal _: case int _: case long _: case short _: case byte _:
                            xc.SetCellValue(Convert.ToDouble(v, CultureInfo.InvariantCulture));
                            if (cell.EffectiveType is FpNumber num)
                                xc.CellStyle = Style(book, styles, (num.ShowSeparator ? "#,##0" : "0") + (num.DecimalPlaces > 0 ? "." + new string('0', num.DecimalPlaces) : ""));
                            break;
                        default: xc.SetCellValue(cell.Text); break;
                    }
                }
            }
        }

        static ICellStyle Style(IWorkbook book, Dictionary<string, ICellStyle> styles, string format)
        {
            if (styles.TryGetValue(format, out var st)) return st;
            st = book.CreateCellStyle();
            st.DataFormat = book.CreateDataFormat().GetFormat(format);
            return styles[format] = st;
        }

        /// <summary>Reads an Excel file (.xls or .xlsx) into this grid's sheets, one per worksheet.
        /// False when the file cannot be read as a workbook.</summary>
        public bool OpenExcel(string fileName)
        {
            IWorkbook book;
            try
            {
                using (var fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                    book = WorkbookFactory.Create(fs);
            }
            catch (Exception ex) when (ex is IOException || ex is ArgumentException || ex is InvalidOperationException
                                       || ex is NPOI.Util.RecordFormatException || ex is NotSupportedException || ex is UnauthorizedAccessException
                                       || ex is NPOI.POIFS.FileSystem.NotOLE2FileException || ex is NPOI.POIFS.FileSystem.OfficeXmlFileException)
            {
                return false;
            }
            EndEdit(true);
            Sheets.Clear();
            for (int i = 0; i < book.NumberOfSheets; i++) Sheets.Add(ReadSheet(book.GetSheetAt(i)));
            activeSheetIndex = 0;
            SyncLayout();
            return true;
        }

        static SheetView ReadSheet(ISheet xs)
        {
            var sv = new SheetView(xs.SheetName);
            int rows = xs.PhysicalNumberOfRows == 0 ? 0 : xs.LastRowNum + 1, cols = 0;
            for (int r = 0; r < rows; r++) cols = Math.Max(cols, xs.GetRow(r)?.LastCellNum ?? 0);
            sv.RowCount = rows;
            sv.ColumnCount = cols;
            for (int c = 0; c < cols; c++) sv.Columns[c].Width = Math.Max(10, xs.GetColumnWidth(c) * 7 / 256);
            for (int r = 0; r < rows; r++)
            {
                var xr = xs.GetRow(r);
                if (xr == null) continue;
                for (int c = 0; c < cols; c++)
                {
                    var xc = xr.GetCell(c);
                    if (xc == null) continue;
                    // Only numeric, boolean and string values are read, so a formula arrives as
                    // its cached result and blank or error cells stay empty. No cell formatting is
                    // read either, unlike Spread's own OpenExcel, which also brings in formulas
                    // and formatting.
                    var t = xc.CellType == XlCellType.Formula ? xc.CachedFormulaResultType : xc.CellType;
                    switch (t)
                    {
                        case XlCellType.Numeric:
                            sv.SetValue(r, c, DateUtil.IsCellDateFormatted(xc) ? (object)xc.DateCellValue : xc.NumericCellValue);
                            break;
                        case XlCellType.Boolean: sv.SetValue(r, c, xc.BooleanCellValue); break;
                        case XlCellType.String: sv.SetValue(r, c, xc.StringCellValue); break;
                    }
                }
            }
            for (int i = 0; i < xs.NumMergedRegions; i++)
            {
                var m = xs.GetMergedRegion(i);
                if (m.FirstRow >= rows || m.FirstColumn >= cols) continue;
                var cell = sv.Cells[m.FirstRow, m.FirstColumn];
                cell.RowSpan = m.LastRow - m.FirstRow + 1;
                cell.ColumnSpan = m.LastColumn - m.FirstColumn + 1;
            }
            return sv;
        }
    }
}
