// Stand-in replacement of the FarPoint Spread grid, written for TALBENEX from the program's own
// callers (not the vendor's code). A sheet: rows and columns of cells, headers, selection, sorting.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using FarPoint.Win.Spread.Model;

namespace FarPoint.Win.Spread
{
    public enum OperationMode { Normal, ReadOnly, RowMode, SingleSelect, MultiSelect, ExtendedSelect }

    public class SheetView : ISupportInitialize
    {
        internal const float DefaultRowHeight = 20, DefaultColumnWidth = 60;
        // A new sheet's size: the designer sets no count on sheets whose 500 columns it styles one by one.
        const int DefaultRows = 500, DefaultColumns = 500;

        List<Row> rows = new List<Row>();
        List<Column> columns = new List<Column>();
        readonly List<CellRange> selections = new List<CellRange>();
        internal FpSpread Owner;
        int activeRow, activeColumn;

        public SheetView() : this("Sheet1") { }
        public SheetView(string name)
        {
            SheetName = name;
            Init();
        }

        void Init()
        {
            DefaultStyle = new StyleInfo { Changed = () => Changed(false) };
            SheetCornerStyle = new StyleInfo { Changed = () => Changed(false) };
            rows = new List<Row>();
            columns = new List<Column>();
            ColumnHeader = new ColumnHeader(this);
            RowHeader = new RowHeader(this);
            Cells = new CellCollection((r, c) => GetCell(r, c));
            Rows = new RowCollection(() => rows, AddRows, RemoveRows, new Row(this, () => DefaultStyle));
            Columns = new ColumnCollection(() => columns, AddColumns, RemoveColumns, new Column(this, () => DefaultStyle));
            PrintInfo = new PrintInfo();
            selections.Clear();
            activeRow = activeColumn = 0;
            Protect = true;
            OperationMode = OperationMode.Normal;
            GrayAreaBackColor = SystemColors.ControlDark;
            HorizontalGridLine = VerticalGridLine = new GridLine(GridLineType.Flat, Color.LightGray);
            SelectionPolicy = SelectionPolicy.MultiRange;
            SelectionUnit = SelectionUnit.Cell;
            AddColumns(0, DefaultColumns);
            AddRows(0, DefaultRows);
        }

        /// <summary>Back to a new sheet's state: default size, no cells, no styles.</summary>
        public void Reset() { Init(); Changed(true); }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        /// <summary>Tells the grid showing this sheet to redraw; layout: rows, columns or headers changed.</summary>
        internal void Changed(bool layout) => Owner?.SheetChanged(this, layout);

        public string SheetName { get; set; }
        public bool Protect { get; set; }
        public OperationMode OperationMode { get => operationMode; set { operationMode = value; Changed(true); } }
        OperationMode operationMode;
        public SelectionPolicy SelectionPolicy { get => selectionPolicy; set { selectionPolicy = value; Changed(true); } }
        public SelectionUnit SelectionUnit { get => selectionUnit; set { selectionUnit = value; Changed(true); } }
        SelectionPolicy selectionPolicy;
        SelectionUnit selectionUnit;
        public Color GrayAreaBackColor { get => grayArea; set { grayArea = value; Changed(true); } }
        Color grayArea;
        public GridLine HorizontalGridLine { get; set; }
        public GridLine VerticalGridLine { get; set; }
        public StyleInfo DefaultStyle { get; private set; }
        public StyleInfo SheetCornerStyle { get; private set; }
        public ColumnHeader ColumnHeader { get; private set; }
        public RowHeader RowHeader { get; private set; }
        public CellCollection Cells { get; private set; }
        public RowCollection Rows { get; private set; }
        public ColumnCollection Columns { get; private set; }
        public PrintInfo PrintInfo { get; set; }
        public SaveAutoSortColumns AutoSortColumns { get; set; }
        public int RowHeaderColumnCount { get => RowHeader.ColumnCount; set => RowHeader.ColumnCount = value; }

        /// <summary>The sort state a designer saved with the sheet (kept as set).</summary>
        [Serializable]
        public class SaveAutoSortColumns { }

        // ---------------------------------------------------------------- size

        public int RowCount
        {
            get => rows.Count;
            set
            {
                if (value > rows.Count) AddRows(rows.Count, value - rows.Count);
                else if (value < rows.Count) RemoveRows(Math.Max(0, value), rows.Count - Math.Max(0, value));
            }
        }

        public int ColumnCount
        {
            get => columns.Count;
            set
            {
                if (value > columns.Count) AddColumns(columns.Count, value - columns.Count);
                else if (value < columns.Count) RemoveColumns(Math.Max(0, value), columns.Count - Math.Max(0, value));
            }
        }

        /// <summary>Inserts count empty rows before row; the rows below move down.</summary>
        public void AddRows(int row, int count)
        {
            if (count <= 0) return;
            if (row < 0 || row > rows.Count) throw new ArgumentOutOfRangeException(nameof(row));
            var added = new Row[count];
            for (int i = 0; i < count; i++) added[i] = new Row(this, () => DefaultStyle);
            rows.InsertRange(row, added);
            if (rows.Count > count && activeRow >= row) activeRow += count;
            ShiftSelections(row, count);
            Changed(true);
        }

        /// <summary>Deletes count rows from row on; the rows below move up.</summary>
        public void RemoveRows(int row, int count)
        {
            if (row < 0 || row >= rows.Count) throw new ArgumentOutOfRangeException(nameof(row));
            count = Math.Min(count, rows.Count - row);
            if (count <= 0) return;
            rows.RemoveRange(row, count);
            if (activeRow >= row + count) activeRow -= count;
            else if (activeRow >= row) activeRow = Math.Min(row, Math.Max(0, rows.Count - 1));
            selections.Clear();
            Changed(true);
        }

        internal void AddColumns(int column, int count)
        {
            if (count <= 0) return;
            if (column < 0 || column > columns.Count) throw new ArgumentOutOfRangeException(nameof(column));
            for (int i = 0; i < count; i++) columns.Insert(column, new Column(this, () => DefaultStyle));
            foreach (var r in rows.Concat(ColumnHeader.rows))
                if (r.cells.Count > column) r.cells.InsertRange(column, new Cell[count]);
            if (columns.Count > count && activeColumn >= column) activeColumn += count;
            Changed(true);
        }

        internal void RemoveColumns(int column, int count)
        {
            if (column < 0 || column >= columns.Count) throw new ArgumentOutOfRangeException(nameof(column));
            count = Math.Min(count, columns.Count - column);
            if (count <= 0) return;
            columns.RemoveRange(column, count);
            foreach (var r in rows.Concat(ColumnHeader.rows))
                if (r.cells.Count > column) r.cells.RemoveRange(column, Math.Min(count, r.cells.Count - column));
            if (activeColumn >= column + count) activeColumn -= count;
            else if (activeColumn >= column) activeColumn = Math.Min(column, Math.Max(0, columns.Count - 1));
            Changed(true);
        }

        // ---------------------------------------------------------------- cells

        internal Row RowAt(int row) => row >= 0 && row < rows.Count ? rows[row] : null;
        internal int RowIndexOf(Row r) => rows.IndexOf(r);
        internal int ColumnIndexOf(Column c) => columns.IndexOf(c);
        internal bool HasCell(int row, int column) => row >= 0 && row < rows.Count && column < rows[row].cells.Count && column >= 0 && rows[row].cells[column] != null;

        /// <summary>The cell at row, column. Outside the sheet: a loose cell that belongs to no row,
        /// so what is written to it is lost, as nothing stands there.</summary>
        internal Cell GetCell(int row, int column)
        {
            if (row < 0 || row >= rows.Count || column < 0 || column >= columns.Count)
                return new Cell(null, null, null, () => DefaultStyle);
            var list = rows[row].cells;
            while (list.Count <= column) list.Add(null);
            return list[column] ?? (list[column] = new Cell(this, rows[row], columns[column], () => DefaultStyle));
        }

        internal Cell ColumnHeaderCell(int headerRow, int column) =>
            column >= 0 && column < columns.Count ? ColumnHeaderCell(headerRow, columns[column]) : new Cell(null, null, null, () => ColumnHeader.DefaultStyle);

        internal Cell ColumnHeaderCell(int headerRow, Column col)
        {
            int column = columns.IndexOf(col);
            if (headerRow < 0 || headerRow >= ColumnHeader.rows.Count || column < 0)
                return new Cell(null, null, null, () => ColumnHeader.DefaultStyle);
            var hr = ColumnHeader.rows[headerRow];
            var list = hr.cells;
            while (list.Count <= column) list.Add(null);
            return list[column] ?? (list[column] = new Cell(this, hr, null, () => ColumnHeader.DefaultStyle));
        }

        internal Cell RowHeaderCell(Row row, int headerColumn)
        {
            if (row == null || headerColumn < 0 || headerColumn >= RowHeader.columns.Count)
                return new Cell(null, null, null, () => RowHeader.DefaultStyle);
            var list = row.headerCells;
            while (list.Count <= headerColumn) list.Add(null);
            return list[headerColumn] ?? (list[headerColumn] = new Cell(this, null, RowHeader.columns[headerColumn], () => RowHeader.DefaultStyle));
        }

        /// <summary>A column's header text: the set label, else the column's letters (A, B, ... AA).</summary>
        internal string ColumnLabel(Column col) => CustomColumnLabel(col) ?? Letters(columns.IndexOf(col));

        internal string CustomColumnLabel(Column col)
        {
            int c = columns.IndexOf(col);
            if (c < 0 || ColumnHeader.rows.Count == 0) return null;
            var cells = ColumnHeader.rows[ColumnHeader.rows.Count - 1].cells;
            return c < cells.Count && cells[c]?.Value != null ? cells[c].Text : null;
        }

        internal static string Letters(int c)
        {
            string s = "";
            for (c++; c > 0; c = (c - 1) / 26) s = (char)('A' + (c - 1) % 26) + s;
            return s;
        }

        internal string RowLabel(Row row)
        {
            int n = RowHeader.columns.Count;
            if (n > 0 && row.headerCells.Count >= n && row.headerCells[n - 1]?.Value != null) return row.headerCells[n - 1].Text;
            return (rows.IndexOf(row) + 1).ToString(CultureInfo.InvariantCulture);
        }

        public object GetValue(int row, int column) => GetCell(row, column).Value;
        public void SetValue(int row, int column, object value) => GetCell(row, column).Value = value;
        public void SetText(int row, int column, string value) => GetCell(row, column).Text = value;
        public void SetFormula(int row, int column, string value) => GetCell(row, column).Formula = value;

        /// <summary>Empties the cells of the range (data only: styles stay either way here).</summary>
        public void ClearRange(int row, int column, int rowCount, int columnCount, bool dataOnly)
        {
            for (int r = row; r < row + rowCount; r++)
                for (int c = column; c < column + columnCount; c++) GetCell(r, c).Value = null;
        }

        /// <summary>True where the user may change the cell: an unprotected sheet, or an unlocked cell.
        /// The select modes take no typing, but a check box there still toggles (check true).</summary>
        internal bool CanEdit(int row, int column, bool check = false)
        {
            if (OperationMode == OperationMode.ReadOnly) return false;
            if (!check && OperationMode != OperationMode.Normal && OperationMode != OperationMode.RowMode) return false;
            return !(Protect && GetCell(row, column).Locked);
        }

        // ---------------------------------------------------------------- active cell, selections

        public int ActiveRowIndex { get => activeRow; set => SetActiveCell(value, activeColumn); }
        public int ActiveColumnIndex { get => activeColumn; set => SetActiveCell(activeRow, value); }

        public void SetActiveCell(int row, int column) => SetActiveCell(row, column, true);

        public void SetActiveCell(int row, int column, bool clearSelection)
        {
            activeRow = Math.Max(0, row);
            activeColumn = Math.Max(0, column);
            if (clearSelection) selections.Clear();
            Owner?.ShowActiveCell(this);
        }

        public void AddSelection(int row, int column, int rowCount, int columnCount)
        {
            selections.Add(new CellRange(row, column, rowCount, columnCount));
            Owner?.ShowSelections(this);
        }

        public CellRange[] GetSelections() => selections.ToArray();
        public CellRange GetSelection(int index) => selections[index];

        /// <summary>Replaces the selections with the user's, as the grid reports them.</summary>
        internal void SetSelections(IEnumerable<CellRange> ranges)
        {
            selections.Clear();
            selections.AddRange(ranges);
        }

        void ShiftSelections(int row, int count)
        {
            for (int i = 0; i < selections.Count; i++)
            {
                var s = selections[i];
                if (s.Row >= row) selections[i] = new CellRange(s.Row + count, s.Column, s.RowCount, s.ColumnCount);
            }
        }

        // ---------------------------------------------------------------- sorting, sizes

        /// <summary>Orders the rows by the values in column; empty cells go last.</summary>
        public void SortRows(int column, bool ascending, bool showIndicator)
        {
            var keyed = rows.Select((r, i) => new { r, i, v = column < r.cells.Count ? r.cells[column]?.Value : null }).ToList();
            keyed.Sort((a, b) =>
            {
                int c = CompareValues(a.v, b.v, ascending);
                return c != 0 ? c : a.i.CompareTo(b.i);
            });
            rows = keyed.Select(k => k.r).ToList();
            foreach (var col in columns) col.SortIndicator = SortIndicator.None;
            if (showIndicator && column >= 0 && column < columns.Count)
                columns[column].SortIndicator = ascending ? SortIndicator.Ascending : SortIndicator.Descending;
            Changed(true);
        }

        internal static int CompareValues(object a, object b, bool ascending)
        {
            bool ea = a == null || a as string == "", eb = b == null || b as string == "";
            if (ea || eb) return ea == eb ? 0 : ea ? 1 : -1;
            int c;
            if (IsNumber(a, out double da) && IsNumber(b, out double db)) c = da.CompareTo(db);
            else if (a is DateTime ta && b is DateTime tb) c = ta.CompareTo(tb);
            // Ordinal: Hangul syllables stand in dictionary order, and Mono's culture compare is slow.
            else c = string.CompareOrdinal(Convert.ToString(a, CultureInfo.CurrentCulture), Convert.ToString(b, CultureInfo.CurrentCulture));
            return ascending ? c : -c;
        }

        static bool IsNumber(object v, out double d)
        {
            d = 0;
            if (v is string || v is bool || v is DateTime) return false;
            try { d = Convert.ToDouble(v, CultureInfo.InvariantCulture); return true; }
            catch (Exception) { return false; }
        }

        /// <summary>Sorts by column, the other way round from its last sort.</summary>
        public void AutoSortColumn(int column)
        {
            bool asc = columns[column].SortIndicator != SortIndicator.Ascending;
            SortRows(column, asc, true);
        }

        public void SetRowExpandable(int row, bool expandable) => rows[row].Expandable = expandable;

        /// <summary>The height that shows every line of the row's tallest cell.</summary>
        public float GetPreferredRowHeight(int row)
        {
            float h = DefaultRowHeight;
            var r = rows[row];
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
            {
                for (int c = 0; c < r.cells.Count && c < columns.Count; c++)
                {
                    var cell = r.cells[c];
                    if (cell == null || cell.Value == null) continue;
                    var font = cell.Font ?? Owner?.Font ?? SystemFonts.DefaultFont;
                    var size = cell.EffectiveType.Wrap
                        ? g.MeasureString(cell.Text, font, Math.Max(1, (int)columns[c].Width - 4))
                        : g.MeasureString(cell.Text, font);
                    h = Math.Max(h, size.Height + 6);
                }
            }
            return (float)Math.Ceiling(h);
        }
    }
}
