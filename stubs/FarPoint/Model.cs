// Stand-in replacement of the FarPoint Spread grid, written for TALBENEX from the program's own
// callers (not the vendor's code). The pieces of a sheet: styles, cells, rows, columns, headers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using FarPoint.Win.Spread.CellType;

namespace FarPoint.Win.Spread.Model
{
    public enum IncludeHeaders { None, BothCustomOnly, ColumnHeadersCustomOnly, RowHeadersCustomOnly, BothAll }
    public enum MergePolicy { None, Always }
    public enum SelectionPolicy { Single, MultiRange }
    public enum SelectionUnit { Cell, Row }
    public enum SortIndicator { None, Ascending, Descending }

    /// <summary>A block of cells; a Column of -1 stands for whole rows, a Row of -1 for whole columns.</summary>
    public class CellRange
    {
        public CellRange(int row, int column, int rowCount, int columnCount)
        {
            Row = row; Column = column; RowCount = rowCount; ColumnCount = columnCount;
        }
        public int Row { get; }
        public int Column { get; }
        public int RowCount { get; }
        public int ColumnCount { get; }
    }
}

namespace FarPoint.Win.Spread
{
    public enum CellHorizontalAlignment { General, Left, Center, Right }
    public enum CellVerticalAlignment { General, Top, Center, Bottom }
    public enum GridLineType { None, Flat }

    public class GridLine
    {
        public GridLine(GridLineType type, Color color, Color highlightColor, Color shadowColor, int width)
        {
            // The highlight and shadow colors and the constructor's other arguments reach no
            // property in this stub, so only type, color and width are kept, unlike FarPoint
            // Spread's GridLine, which also keeps HighlightColor and ShadowColor.
            Type = type; Color = color; Width = width;
        }
        public GridLine(GridLineType type, Color color) : this(type, color, SystemColors.ControlLightLight, SystemColors.ControlDark, 1) { }
        public GridLineType Type { get; }
        public Color Color { get; }
        public int Width { get; }
    }

    /// <summary>Style settings a cell takes from its row, column or area default where it sets none.</summary>
    public class StyleInfo
    {
        internal Action Changed;
        internal Color? back, fore;
        internal Font font;
        internal CellHorizontalAlignment? hAlign;
        internal CellVerticalAlignment? vAlign;
        internal BaseCellType cellType;
        internal bool? locked;
        internal IBorder border;

        void Set() => Changed?.Invoke();
        public Color BackColor { get => back ?? Color.Empty; set { back = value; Set(); } }
        public Color ForeColor { get => fore ?? Color.Empty; set { fore = value; Set(); } }
        public Font Font { get => font; set { font = value; Set(); } }
        public CellHorizontalAlignment HorizontalAlignment { get => hAlign ?? CellHorizontalAlignment.General; set { hAlign = value; Set(); } }
        public CellVerticalAlignment VerticalAlignment { get => vAlign ?? CellVerticalAlignment.General; set { vAlign = value; Set(); } }
        public BaseCellType CellType { get => cellType; set { cellType = value; Set(); } }
        public bool Locked { get => locked ?? false; set { locked = value; Set(); } }
        public IBorder Border { get => border; set { border = value; Set(); } }
        /// <summary>Name of the named style this one is based on (kept as set).</summary>
        public string Parent { get; set; } = "";
    }

    /// <summary>A cell, row or column: its own style, falling back along a chain.</summary>
    public abstract class StyledItem
    {
        internal readonly StyleInfo Own = new StyleInfo();
        internal readonly SheetView Sheet;

        internal StyledItem(SheetView sheet)
        {
            Sheet = sheet;
            Own.Changed = () => Sheet?.Changed(false);
        }

        /// <summary>The styles looked at, own first.</summary>
        internal abstract IEnumerable<StyleInfo> Chain();

        T Find<T>(Func<StyleInfo, T?> pick, T dflt) where T : struct
        {
            foreach (var s in Chain()) { if (s == null) continue; var v = pick(s); if (v.HasValue) return v.Value; }
            return dflt;
        }
        T FindRef<T>(Func<StyleInfo, T> pick) where T : class
        {
            foreach (var s in Chain()) { if (s == null) continue; var v = pick(s); if (v != null) return v; }
            return null;
        }

        public Color BackColor { get => Find(s => s.back, Color.Empty); set => Own.BackColor = value; }
        public Color ForeColor { get => Find(s => s.fore, Color.Empty); set => Own.ForeColor = value; }
        public Font Font { get => FindRef(s => s.font); set => Own.Font = value; }
        public CellHorizontalAlignment HorizontalAlignment { get => Find(s => s.hAlign, CellHorizontalAlignment.General); set => Own.HorizontalAlignment = value; }
        public CellVerticalAlignment VerticalAlignment { get => Find(s => s.vAlign, CellVerticalAlignment.General); set => Own.VerticalAlignment = value; }
        public BaseCellType CellType { get => FindRef(s => s.cellType); set => Own.CellType = value; }
        public bool Locked { get => Find(s => s.locked, false); set => Own.Locked = value; }
        public IBorder Border { get => FindRef(s => s.border); set => Own.Border = value; }
        public object Tag { get; set; }

        internal BaseCellType EffectiveType => CellType ?? GeneralCellType.Instance;
    }

    public class Cell : StyledItem
    {
        internal readonly Row row;
        internal readonly Column column;
        readonly Func<StyleInfo> areaDefault;
        object value;
        string formula;

        internal Cell(SheetView sheet, Row row, Column column, Func<StyleInfo> areaDefault) : base(sheet)
        {
            this.row = row; this.column = column; this.areaDefault = areaDefault;
        }

        internal override IEnumerable<StyleInfo> Chain()
        {
            yield return Own;
            if (row != null) yield return row.Own;
            if (column != null) yield return column.Own;
            yield return areaDefault?.Invoke();
        }

        public object Value
        {
            get => value;
            set { this.value = value is DBNull ? null : value; formula = null; Sheet?.Changed(row == null || column == null); }
        }

        /// <summary>The value as the cell's type shows it; setting it parses the text by that type.</summary>
        public string Text
        {
            get => EffectiveType.Format(value);
            set => Value = EffectiveType.Parse(value);
        }

        /// <summary>A formula; the constants the program writes (TRUE, numbers, "text") become the value.</summary>
        public string Formula
        {
            get => formula ?? "";
            set { Value = Evaluate(value); formula = value; }
        }

        internal static object Evaluate(string f)
        {
            if (f == null) return null;
            string t = f.Trim();
            if (t.StartsWith("=")) t = t.Substring(1).Trim();
            if (t.Length == 0) return null;
            if (bool.TryParse(t, out bool b)) return b;
            if (double.TryParse(t, NumberStyles.Float, CultureInfo.InvariantCulture, out double d)) return d;
            if (t.Length >= 2 && t[0] == '"' && t[t.Length - 1] == '"') return t.Substring(1, t.Length - 2).Replace("\"\"", "\"");
            // Any other formula, such as a sum over other cells, is left as its own text for the
            // value in this stub, unlike FarPoint Spread, whose calculation engine computes the
            // formula's result.
            return t;
        }

        public int ColumnSpan { get => colSpan; set { colSpan = Math.Max(1, value); Sheet?.Changed(false); } }
        public int RowSpan { get => rowSpan; set { rowSpan = Math.Max(1, value); Sheet?.Changed(false); } }
        int colSpan = 1, rowSpan = 1;
        public object ParseFormatInfo { get; set; }
        public string ParseFormatString { get; set; } = "";

        public void ResetBorder() { Own.Border = null; }
    }

    public class Row : StyledItem
    {
        internal readonly List<Cell> cells = new List<Cell>();
        internal readonly List<Cell> headerCells = new List<Cell>();
        readonly Func<StyleInfo> areaDefault;
        float height = -1;
        bool visible = true;

        internal Row(SheetView sheet, Func<StyleInfo> areaDefault) : base(sheet) { this.areaDefault = areaDefault; }
        internal override IEnumerable<StyleInfo> Chain() { yield return Own; yield return areaDefault?.Invoke(); }

        /// <summary>Height in pixels; the sheet's default until one is set.</summary>
        public float Height { get => height < 0 ? SheetView.DefaultRowHeight : height; set { height = value; Sheet?.Changed(true); } }
        internal bool HeightSet => height >= 0;
        public bool Visible { get => visible; set { visible = value; Sheet?.Changed(true); } }
        public bool Expandable { get; set; }

        /// <summary>The row header's text (its last header column).</summary>
        public string Label
        {
            get => Sheet.RowLabel(this);
            set { if (Sheet.RowHeader.ColumnCount > 0) Sheet.RowHeaderCell(this, Sheet.RowHeader.ColumnCount - 1).Value = value; }
        }
    }

    public class Column : StyledItem
    {
        internal readonly List<Cell> headerCells = new List<Cell>();
        readonly Func<StyleInfo> areaDefault;
        float width = SheetView.DefaultColumnWidth;
        bool visible = true;

        internal Column(SheetView sheet, Func<StyleInfo> areaDefault) : base(sheet) { this.areaDefault = areaDefault; }
        internal override IEnumerable<StyleInfo> Chain() { yield return Own; yield return areaDefault?.Invoke(); }

        public float Width { get => width; set { width = value; Sheet?.Changed(true); } }
        public bool Visible { get => visible; set { visible = value; Sheet?.Changed(true); } }
        public bool Resizable { get; set; } = true;
        public bool AllowAutoSort { get; set; }
        public bool ShowSortIndicator { get; set; } = true;
        public Model.SortIndicator SortIndicator { get; set; }
        public Model.MergePolicy MergePolicy { get; set; }

        /// <summary>The column header's text (its last header row).</summary>
        public string Label
        {
            get => Sheet.ColumnLabel(this);
            set { if (Sheet.ColumnHeader.RowCount > 0) Sheet.ColumnHeaderCell(Sheet.ColumnHeader.RowCount - 1, this).Value = value; Sheet.Changed(true); }
        }
    }

    /// <summary>Cells of one area of a sheet (data, column header or row header), by row and column.</summary>
    public class CellCollection
    {
        readonly Func<int, int, Cell> get;
        internal CellCollection(Func<int, int, Cell> get) { this.get = get; }
        public Cell this[int row, int column] => get(row, column);
        public Cell Get(int row, int column) => get(row, column);
    }

    public class RowCollection : IEnumerable
    {
        readonly Func<List<Row>> list;
        readonly Action<int, int> add, remove;
        internal RowCollection(Func<List<Row>> list, Action<int, int> add, Action<int, int> remove, Row dflt)
        {
            this.list = list; this.add = add; this.remove = remove; Default = dflt;
        }
        public Row this[int index] => list()[index];
        public Row Get(int index) => list()[index];
        public int Count
        {
            get => list().Count;
            set { int n = list().Count; if (value > n) add(n, value - n); else if (value < n) remove(value, n - value); }
        }
        public Row Default { get; }
        public void Add(int row, int count) => add(row, count);
        public void Remove(int row, int count) => remove(row, count);
        public IEnumerator GetEnumerator() => list().GetEnumerator();
    }

    public class ColumnCollection : IEnumerable
    {
        readonly Func<List<Column>> list;
        readonly Action<int, int> add, remove;
        internal ColumnCollection(Func<List<Column>> list, Action<int, int> add, Action<int, int> remove, Column dflt)
        {
            this.list = list; this.add = add; this.remove = remove; Default = dflt;
        }
        public Column this[int index] => list()[index];
        public Column Get(int index) => list()[index];
        public int Count => list().Count;
        public Column Default { get; }
        public void Add(int column, int count) => add(column, count);
        public void Remove(int column, int count) => remove(column, count);
        public IEnumerator GetEnumerator() => list().GetEnumerator();
    }

    public class ColumnHeader
    {
        readonly SheetView sheet;
        internal readonly List<Row> rows = new List<Row>();
        internal ColumnHeader(SheetView sheet)
        {
            this.sheet = sheet;
            DefaultStyle = new StyleInfo { Changed = () => sheet.Changed(false) };
            Cells = new CellCollection((r, c) => sheet.ColumnHeaderCell(r, c));
            Rows = new RowCollection(() => rows, (r, n) => Insert(r, n), (r, n) => rows.RemoveRange(r, n), new Row(sheet, () => DefaultStyle));
            Insert(0, 1);
        }
        void Insert(int at, int n)
        {
            for (int i = 0; i < n; i++) rows.Insert(at, new Row(sheet, () => DefaultStyle));
            sheet.Changed(true);
        }
        public int RowCount
        {
            get => rows.Count;
            set { if (value > rows.Count) Insert(rows.Count, value - rows.Count); else if (value < rows.Count) { rows.RemoveRange(value, rows.Count - value); sheet.Changed(true); } }
        }
        public bool Visible { get => visible; set { visible = value; sheet.Changed(true); } }
        bool visible = true;
        public StyleInfo DefaultStyle { get; }
        public CellCollection Cells { get; }
        public RowCollection Rows { get; }
    }

    public class RowHeader
    {
        readonly SheetView sheet;
        internal readonly List<Column> columns = new List<Column>();
        internal RowHeader(SheetView sheet)
        {
            this.sheet = sheet;
            DefaultStyle = new StyleInfo { Changed = () => sheet.Changed(false) };
            Cells = new CellCollection((r, c) => sheet.RowHeaderCell(sheet.RowAt(r), c));
            Columns = new ColumnCollection(() => columns, (c, n) => Insert(c, n), (c, n) => columns.RemoveRange(c, n), new Column(sheet, () => DefaultStyle));
            Insert(0, 1);
            columns[0].Width = 40;
        }
        void Insert(int at, int n)
        {
            for (int i = 0; i < n; i++) columns.Insert(at, new Column(sheet, () => DefaultStyle));
            sheet.Changed(true);
        }
        public int ColumnCount
        {
            get => columns.Count;
            set { if (value > columns.Count) Insert(columns.Count, value - columns.Count); else if (value < columns.Count) { columns.RemoveRange(value, columns.Count - value); sheet.Changed(true); } }
        }
        public bool Visible { get => visible && columns.Count > 0; set { visible = value; sheet.Changed(true); } }
        bool visible = true;
        public StyleInfo DefaultStyle { get; }
        public CellCollection Cells { get; }
        public ColumnCollection Columns { get; }
    }
}
