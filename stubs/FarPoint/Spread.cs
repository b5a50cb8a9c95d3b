// Stand-in replacement of the FarPoint Spread grid, written for TALBENEX from the program's own
// callers (not the vendor's code). The grid control: it shows its active sheet in a DataGridView
// (virtual mode), edits cells in an editor of its own laid over the cell, and raises the events the
// program handles with the cell's row and column.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using FarPoint.Win.Spread.CellType;
using FarPoint.Win.Spread.Model;

namespace FarPoint.Win.Spread
{
    /// <summary>
    /// Shows the active sheet in a DataGridView that asks the sheet for each cell's text as it
    /// paints, and turns the grid's clicks, keys and current-cell changes into the events the
    /// program handles. A cell move goes through UserMovedTo, which raises LeaveCell; a handler can
    /// cancel the move or move the active cell itself, and otherwise EnterCell follows. Changes to
    /// the sheet only mark the layout dirty. One posted SyncLayout then rebuilds the columns, rows
    /// and headers and puts the active cell and selections back in with the Syncing flag set, so
    /// the grid's own change events are not taken as moves of the user. Editing lays one reused
    /// text box or combo box over the cell, and EndEdit writes its text into the cell only when it
    /// changed. Enter, Tab, Escape, the arrows, the function keys and Space go first to the
    /// program's KeyDown, then to the input map's action or the default one.
    /// </summary>
    public enum ScrollBarPolicy { AsNeeded, Never }
    public enum TextTipPolicy { Off, Floating }
    [Flags] public enum SelectionBlockOptions { None = 0, Cells = 1, Rows = 2, Columns = 4, Sheet = 8 }
    public enum InputMapMode { WhenFocused }
    public enum SpreadActions { None, StartEditing, CancelEditing, StopEditing, MoveToNextRow, MoveToPreviousRow, MoveToNextColumn, MoveToPreviousColumn }

    public class LeaveCellEventArgs : EventArgs
    {
        public LeaveCellEventArgs(int row, int column, int newRow, int newColumn)
        {
            Row = row; Column = column; NewRow = newRow; NewColumn = newColumn;
        }
        public int Row { get; }
        public int Column { get; }
        public int NewRow { get; }
        public int NewColumn { get; }
        public bool Cancel { get; set; }
    }

    public class EnterCellEventArgs : EventArgs
    {
        public EnterCellEventArgs(int row, int column) { Row = row; Column = column; }
        public int Row { get; }
        public int Column { get; }
    }

    public class CellClickEventArgs : EventArgs
    {
        public CellClickEventArgs(int row, int column, MouseButtons button, int x, int y, bool columnHeader, bool rowHeader)
        {
            Row = row; Column = column; Button = button; X = x; Y = y; ColumnHeader = columnHeader; RowHeader = rowHeader;
        }
        public int Row { get; }
        public int Column { get; }
        public MouseButtons Button { get; }
        public int X { get; }
        public int Y { get; }
        public bool ColumnHeader { get; }
        public bool RowHeader { get; }
        public bool Cancel { get; set; }
    }

    public class EditorNotifyEventArgs : EventArgs
    {
        public EditorNotifyEventArgs(Control editingControl, int row, int column)
        {
            EditingControl = editingControl; Row = row; Column = column;
        }
        public Control EditingControl { get; }
        public int Row { get; }
        public int Column { get; }
    }

    public class EditModeStartingEventArgs : EventArgs
    {
        public EditModeStartingEventArgs(int row, int column) { Row = row; Column = column; }
        public int Row { get; }
        public int Column { get; }
        public bool Cancel { get; set; }
        public bool EditFormula { get; set; }
    }

    public sealed class Keystroke
    {
        public Keystroke(Keys keyCode, Keys modifiers) { KeyCode = keyCode; Modifiers = modifiers; }
        public Keys KeyCode { get; }
        public Keys Modifiers { get; }
        public override bool Equals(object obj) => obj is Keystroke k && k.KeyCode == KeyCode && k.Modifiers == Modifiers;
        public override int GetHashCode() => (int)KeyCode ^ ((int)Modifiers << 1);
    }

    /// <summary>Which action a key does in the grid, in place of its default one.</summary>
    public class InputMap
    {
        readonly Dictionary<Keystroke, SpreadActions> map = new Dictionary<Keystroke, SpreadActions>();
        public void Put(Keystroke key, SpreadActions action) => map[key] = action;
        internal bool TryGet(Keys keyData, out SpreadActions a) =>
            map.TryGetValue(new Keystroke(keyData & Keys.KeyCode, keyData & Keys.Modifiers), out a);
    }

    public class SheetViewCollection : IEnumerable
    {
        readonly FpSpread owner;
        internal readonly List<SheetView> list = new List<SheetView>();
        internal SheetViewCollection(FpSpread owner) { this.owner = owner; }
        public SheetView this[int index] => list[index];
        public int Count => list.Count;
        public int Add(SheetView sheet) { list.Add(sheet); sheet.Owner = owner; owner.SheetsChanged(); return list.Count - 1; }
        public void AddRange(SheetView[] sheets) { foreach (var s in sheets) Add(s); }
        public void Clear() { foreach (var s in list) s.Owner = null; list.Clear(); owner.SheetsChanged(); }
        public int IndexOf(SheetView sheet) => list.IndexOf(sheet);
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public partial class FpSpread : Control, ISupportInitialize
    {
        readonly SpreadGrid grid;
        readonly Dictionary<InputMapMode, InputMap> inputMaps = new Dictionary<InputMapMode, InputMap>();
        int activeSheetIndex;
        bool layoutDirty, syncPending, moving;
        Control editor;
        int editRow, editColumn;
        string editStartText;

        public FpSpread()
        {
            Sheets = new SheetViewCollection(this);
            grid = new SpreadGrid(this) { Dock = DockStyle.Fill };
            Controls.Add(grid);
            Size = new Size(200, 100);
            // The designer gives some grids a transparent back colour.
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { SyncLayout(); }

        // ---------------------------------------------------------------- events the program handles

        public event EventHandler<LeaveCellEventArgs> LeaveCell;
        public event EventHandler<EnterCellEventArgs> EnterCell;
        public event EventHandler<CellClickEventArgs> CellDoubleClick;
        public event EventHandler<EditorNotifyEventArgs> ButtonClicked;
        public event EventHandler<EditorNotifyEventArgs> ComboCloseUp;
        public event EventHandler<EditorNotifyEventArgs> EditChange;
        public event EventHandler<EditModeStartingEventArgs> EditModeStarting;
        public event EventHandler EditModeOn;
        public event EventHandler EditModeOff;

        // ---------------------------------------------------------------- sheets

        public SheetViewCollection Sheets { get; }

        /// <summary>The sheet shown; a grid that has none gets a new one.</summary>
        public SheetView ActiveSheet
        {
            get
            {
                if (Sheets.Count == 0) Sheets.Add(new SheetView());
                return Sheets[Math.Min(activeSheetIndex, Sheets.Count - 1)];
            }
            set { int i = Sheets.IndexOf(value); if (i < 0) i = Sheets.Add(value); ActiveSheetIndex = i; }
        }

        public int ActiveSheetIndex
        {
            get => Math.Min(activeSheetIndex, Math.Max(0, Sheets.Count - 1));
            set { EndEdit(true); activeSheetIndex = value; SyncLayout(); }
        }

        internal void SheetsChanged()
        {
            if (activeSheetIndex >= Sheets.Count) activeSheetIndex = Math.Max(0, Sheets.Count - 1);
            MarkDirty();
        }

        // ---------------------------------------------------------------- looks (kept as set)

        public bool AllowCellOverflow { get; set; }
        public bool AllowEditOverflow { get; set; }
        public bool EditModePermanent { get; set; }
        public bool EditModeReplace { get; set; }
        public ScrollBarPolicy HorizontalScrollBarPolicy { get => hPolicy; set { hPolicy = value; ApplyScrollBars(); } }
        public ScrollBarPolicy VerticalScrollBarPolicy { get => vPolicy; set { vPolicy = value; ApplyScrollBars(); } }
        ScrollBarPolicy hPolicy, vPolicy;
        public TextTipPolicy TextTipPolicy { get; set; }
        public SelectionBlockOptions SelectionBlockOptions { get; set; } = SelectionBlockOptions.Cells | SelectionBlockOptions.Rows | SelectionBlockOptions.Columns | SelectionBlockOptions.Sheet;

        void ApplyScrollBars()
        {
            bool h = hPolicy != ScrollBarPolicy.Never, v = vPolicy != ScrollBarPolicy.Never;
            grid.ScrollBars = h && v ? ScrollBars.Both : h ? ScrollBars.Horizontal : v ? ScrollBars.Vertical : ScrollBars.None;
        }

        public InputMap GetInputMap(InputMapMode mode)
        {
            if (!inputMaps.TryGetValue(mode, out var m)) inputMaps[mode] = m = new InputMap();
            return m;
        }

        // ---------------------------------------------------------------- viewport

        public int GetActiveRowViewportIndex() => 0;
        public int GetActiveColumnViewportIndex() => 0;
        public int GetViewportTopRow(int viewport) { EnsureSynced(); return Math.Max(0, grid.FirstDisplayedScrollingRowIndex); }
        public int GetViewportBottomRow(int viewport)
        {
            EnsureSynced();
            int top = Math.Max(0, grid.FirstDisplayedScrollingRowIndex);
            return top + Math.Max(1, grid.DisplayedRowCount(false)) - 1;
        }
        public void SetViewportLeftColumn(int viewport, int column)
        {
            EnsureSynced();
            if (column >= 0 && column < grid.ColumnCount && grid.Columns[column].Visible) grid.FirstDisplayedScrollingColumnIndex = column;
        }

        // ---------------------------------------------------------------- data binding

        object dataSource;
        /// <summary>A DataSet, DataTable or DataView: its rows fill the active sheet, one column a field.
        /// A DataSet's first table is shown with the rows of its relations' child tables under each
        /// parent row, depth first.</summary>
        public object DataSource
        {
            get => dataSource;
            set { dataSource = value; FillFrom(value); }
        }

        /// <summary>
        /// The source's rows are copied into the sheet once: later changes to the table do not
        /// reach the sheet, and edits in the sheet do not go back to the table, unlike Spread's
        /// binding, which follows its source. A DataSet's child rows come out as plain sheet rows
        /// after their parent, where Spread shows them as child views under each parent row.
        /// </summary>
        void FillFrom(object source)
        {
            DataTable table = source as DataTable ?? (source as DataView)?.ToTable();
            var ds = source as DataSet;
            if (ds != null) table = ds.Tables.Count == 0 ? null : ds.Tables[0];
            var sheet = ActiveSheet;
            if (table == null) { sheet.RowCount = 0; return; }
            var flat = new List<DataRow>();
            void Walk(DataRow r)
            {
                flat.Add(r);
                foreach (DataRelation rel in r.Table.ChildRelations)
                    foreach (var child in r.GetChildRows(rel)) Walk(child);
            }
            foreach (DataRow r in table.Rows) Walk(r);
            sheet.RowCount = 0;
            sheet.ColumnCount = table.Columns.Count;
            for (int c = 0; c < table.Columns.Count; c++) sheet.Columns[c].Label = table.Columns[c].ColumnName;
            sheet.RowCount = flat.Count;
            for (int r = 0; r < flat.Count; r++)
            {
                var row = flat[r];
                for (int c = 0; c < table.Columns.Count; c++)
                {
                    string name = table.Columns[c].ColumnName;
                    if (row.Table.Columns.Contains(name)) sheet.SetValue(r, c, row[name]);
                }
            }
        }

        // ---------------------------------------------------------------- showing the sheet

        internal void SheetChanged(SheetView sheet, bool layout)
        {
            if (Sheets.Count == 0 || sheet != ActiveSheet) return;
            if (layout) MarkDirty(); else grid.Invalidate();
        }

        void MarkDirty()
        {
            layoutDirty = true;
            if (syncPending || !IsHandleCreated) return;
            syncPending = true;
            BeginInvoke((Action)EnsureSynced);
        }

        void EnsureSynced()
        {
            syncPending = false;
            if (layoutDirty) SyncLayout();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            SyncLayout();
        }

        /// <summary>Lays the grid out as the active sheet stands: columns, rows, headers, active cell.</summary>
        void SyncLayout()
        {
            layoutDirty = false;
            if (editor != null) EndEdit(true);
            var s = Sheets.Count == 0 ? null : ActiveSheet;
            grid.Syncing = true;
            try
            {
                int firstRow = grid.FirstDisplayedScrollingRowIndex;
                // Mono takes rows off one by one on RowCount = 0, which is slow on long sheets.
                grid.CurrentCell = null;
                grid.Rows.Clear();
                if (s == null) { grid.Columns.Clear(); return; }
                if (grid.ColumnCount != s.ColumnCount)
                {
                    grid.Columns.Clear();
                    var cols = new DataGridViewColumn[s.ColumnCount];
                    for (int c = 0; c < cols.Length; c++)
                        cols[c] = new DataGridViewTextBoxColumn { FillWeight = 1, MinimumWidth = 2, SortMode = DataGridViewColumnSortMode.NotSortable };
                    grid.Columns.AddRange(cols);
                }
                for (int c = 0; c < s.ColumnCount; c++)
                {
                    var sc = s.Columns[c];
                    var gc = grid.Columns[c];
                    gc.HeaderText = HeaderText(s, c);
                    gc.Width = Clamp(sc.Width, 2, 65536);
                    gc.Visible = sc.Visible && sc.Width >= 1;
                    gc.Resizable = sc.Resizable ? DataGridViewTriState.True : DataGridViewTriState.False;
                }
                grid.ColumnHeadersVisible = s.ColumnHeader.Visible && s.ColumnHeader.RowCount > 0;
                if (grid.ColumnHeadersVisible)
                    grid.ColumnHeadersHeight = Clamp(Enumerable.Range(0, s.ColumnHeader.RowCount).Sum(i => s.ColumnHeader.Rows[i].Height), 4, 32768);
                grid.RowHeadersVisible = s.RowHeader.Visible;
                if (grid.RowHeadersVisible)
                    grid.RowHeadersWidth = Clamp(Enumerable.Range(0, s.RowHeader.ColumnCount).Sum(i => s.RowHeader.Columns[i].Width), 4, 32768);
                grid.BackgroundColor = s.GrayAreaBackColor;
                grid.RowTemplate.Height = (int)SheetView.DefaultRowHeight;
                grid.RowCount = s.RowCount;
                for (int r = 0; r < s.RowCount; r++)
                {
                    var row = s.Rows[r];
                    // Mono's text cell draws nothing when a whole line does not fit (rows under its font's height + 5 px;
                    // a cell that spans rows draws its text across them).
                    if (row.HeightSet) grid.Rows[r].Height = Clamp(row.Height, row.cells.Select(c => c?.RowSpan == 1 ? c.Font ?? grid.Font : grid.Font).DefaultIfEmpty(grid.Font).Max(f => f.Height) + 5, 65536);
                    if (!row.Visible) grid.Rows[r].Visible = false;
                }
                bool rowMode = (s.OperationMode != OperationMode.Normal && s.OperationMode != OperationMode.ReadOnly) || s.SelectionUnit == SelectionUnit.Row;
                grid.SelectionMode = rowMode ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.CellSelect;
                grid.MultiSelect = s.OperationMode == OperationMode.MultiSelect || s.OperationMode == OperationMode.ExtendedSelect
                    || (s.OperationMode == OperationMode.Normal && s.SelectionPolicy != SelectionPolicy.Single);
                if (firstRow > 0 && firstRow < grid.RowCount && grid.Rows[firstRow].Visible) grid.FirstDisplayedScrollingRowIndex = firstRow;
            }
            finally { grid.Syncing = false; }
            ShowActiveCell(s);
            ShowSelections(s);
            grid.Invalidate();
        }

        /// <summary>A size as the grid takes it: the sheet keeps any value, the grid only its own range.</summary>
        static int Clamp(float v, int min, int max) => (int)Math.Max(min, Math.Min(max, v));

        static string HeaderText(SheetView s, int c)
        {
            var lines = new List<string>();
            for (int r = 0; r < s.ColumnHeader.RowCount - 1; r++)
            {
                string t = s.ColumnHeader.Cells[r, c].Text;
                if (t != "") lines.Add(t);
            }
            lines.Add(s.Columns[c].Label);
            return string.Join("\n", lines);
        }

        /// <summary>Moves the grid's current cell to the sheet's active cell, raising no event.</summary>
        internal void ShowActiveCell(SheetView sheet)
        {
            if (Sheets.Count == 0 || sheet != ActiveSheet) return;
            if (editor != null && (sheet.ActiveRowIndex != editRow || sheet.ActiveColumnIndex != editColumn)) EndEdit(true);
            if (layoutDirty || !IsHandleCreated) return;
            int r = sheet.ActiveRowIndex, c = sheet.ActiveColumnIndex;
            if (r >= grid.RowCount || c >= grid.ColumnCount || !grid.Rows[r].Visible || !grid.Columns[c].Visible) return;
            grid.Syncing = true;
            try { grid.CurrentCell = grid[c, r]; }
            catch (InvalidOperationException) { }
            finally { grid.Syncing = false; }
        }

        /// <summary>Shows the sheet's selections in the grid.</summary>
        internal void ShowSelections(SheetView sheet)
        {
            if (Sheets.Count == 0 || sheet != ActiveSheet || layoutDirty || !IsHandleCreated) return;
            grid.Syncing = true;
            try
            {
                grid.ClearSelection();
                foreach (var sel in sheet.GetSelections())
                    for (int r = Math.Max(0, sel.Row); r < Math.Min(grid.RowCount, sel.Row < 0 ? grid.RowCount : sel.Row + sel.RowCount); r++)
                    {
                        if (grid.SelectionMode == DataGridViewSelectionMode.FullRowSelect || sel.Column < 0) { grid.Rows[r].Selected = true; continue; }
                        for (int c = sel.Column; c < Math.Min(grid.ColumnCount, sel.Column + sel.ColumnCount); c++) grid[c, r].Selected = true;
                    }
            }
            finally { grid.Syncing = false; }
        }

        /// <summary>The grid's selected cells, as the sheet keeps them: whole rows in row modes.</summary>
        internal void TakeSelections()
        {
            if (Sheets.Count == 0) return;
            var ranges = new List<CellRange>();
            if (grid.SelectionMode == DataGridViewSelectionMode.FullRowSelect)
            {
                var rows = grid.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index).OrderBy(i => i).ToList();
                for (int i = 0; i < rows.Count;)
                {
                    int j = i;
                    while (j + 1 < rows.Count && rows[j + 1] == rows[j] + 1) j++;
                    ranges.Add(new CellRange(rows[i], -1, rows[j] - rows[i] + 1, ActiveSheet.ColumnCount));
                    i = j + 1;
                }
            }
            else
                foreach (DataGridViewCell cell in grid.SelectedCells) ranges.Add(new CellRange(cell.RowIndex, cell.ColumnIndex, 1, 1));
            ActiveSheet.SetSelections(ranges);
        }

        // ---------------------------------------------------------------- moving between cells

        /// <summary>The user moves to another cell: LeaveCell (which may cancel or move elsewhere), then EnterCell.</summary>
        internal void UserMovedTo(int row, int column)
        {
            var s = ActiveSheet;
            int oldRow = s.ActiveRowIndex, oldColumn = s.ActiveColumnIndex;
            if (moving || (row == oldRow && column == oldColumn)) return;
            moving = true;
            try
            {
                EndEdit(true);
                var leave = new LeaveCellEventArgs(oldRow, oldColumn, row, column);
                LeaveCell?.Invoke(this, leave);
                if (leave.Cancel || s.ActiveRowIndex != oldRow || s.ActiveColumnIndex != oldColumn)
                {
                    ShowActiveCell(s);
                    return;
                }
                s.SetActiveCell(row, column, false);
                TakeSelections();
                EnterCell?.Invoke(this, new EnterCellEventArgs(row, column));
            }
            finally { moving = false; }
            if (EditModePermanent) StartCellEditing(null, false);
        }

        void MoveBy(int dRow, int dColumn)
        {
            var s = ActiveSheet;
            int r = s.ActiveRowIndex, c = s.ActiveColumnIndex;
            do { r += dRow; } while (dRow != 0 && r >= 0 && r < s.RowCount && !s.Rows[r].Visible);
            do { c += dColumn; } while (dColumn != 0 && c >= 0 && c < s.ColumnCount && !s.Columns[c].Visible);
            if (r < 0 || r >= s.RowCount || c < 0 || c >= s.ColumnCount) return;
            UserMovedTo(r, c);
        }

        // ---------------------------------------------------------------- keys

        internal void RaiseKeyDown(KeyEventArgs e) => OnKeyDown(e);
        internal void RaiseKeyPress(KeyPressEventArgs e) => OnKeyPress(e);
        internal void RaiseKeyUp(KeyEventArgs e) => OnKeyUp(e);

        /// <summary>Enter, Tab, Escape and the arrow and function keys: the program's KeyDown sees the key
        /// first (an editor's text already in its cell), then the input map's action or the default one.</summary>
        internal void GridKeyDown(KeyEventArgs e)
        {
            Keys code = e.KeyCode;
            if (editor != null)
            {
                if (code == Keys.Escape) EndEdit(false); else EndEdit(true);
            }
            OnKeyDown(e);
            bool handled = e.Handled || e.SuppressKeyPress;
            e.Handled = e.SuppressKeyPress = true;
            if (handled || Sheets.Count == 0) return;
            if (GetInputMap(InputMapMode.WhenFocused).TryGet(e.KeyData, out var action)) { Do(action); return; }
            switch (code)
            {
                case Keys.Enter: Do(SpreadActions.MoveToNextRow); break;
                case Keys.Down: Do(SpreadActions.MoveToNextRow); break;
                case Keys.Up: Do(SpreadActions.MoveToPreviousRow); break;
                case Keys.Tab: Do(e.Shift ? SpreadActions.MoveToPreviousColumn : SpreadActions.MoveToNextColumn); break;
                case Keys.Right: Do(SpreadActions.MoveToNextColumn); break;
                case Keys.Left: Do(SpreadActions.MoveToPreviousColumn); break;
                case Keys.F2: Do(SpreadActions.StartEditing); break;
                case Keys.Space: ToggleCheck(ActiveSheet.ActiveRowIndex, ActiveSheet.ActiveColumnIndex); break;
            }
        }

        /// <summary>The form's own key handling (menu shortcuts), without the grid's.</summary>
        internal bool FormCmdKey(ref Message msg, Keys keyData) => base.ProcessCmdKey(ref msg, keyData);

        void Do(SpreadActions action)
        {
            switch (action)
            {
                case SpreadActions.StartEditing: StartCellEditing(null, false); break;
                case SpreadActions.CancelEditing: EndEdit(false); break;
                case SpreadActions.StopEditing: EndEdit(true); break;
                case SpreadActions.MoveToNextRow: MoveBy(1, 0); break;
                case SpreadActions.MoveToPreviousRow: MoveBy(-1, 0); break;
                case SpreadActions.MoveToNextColumn: MoveBy(0, 1); break;
                case SpreadActions.MoveToPreviousColumn: MoveBy(0, -1); break;
            }
        }

        /// <summary>A typed character starts editing the active cell with it.</summary>
        internal void TypedInGrid(KeyPressEventArgs e)
        {
            OnKeyPress(e);
            if (e.Handled || char.IsControl(e.KeyChar)) return;
            if (BeginEdit(e.KeyChar.ToString(), false)) e.Handled = true;
        }

        // ---------------------------------------------------------------- mouse

        internal void GridCellClick(DataGridViewCellMouseEventArgs m, bool twice)
        {
            var s = ActiveSheet;
            var e = new CellClickEventArgs(Math.Max(m.RowIndex, -1), Math.Max(m.ColumnIndex, -1), m.Button, m.X, m.Y, m.RowIndex < 0, m.ColumnIndex < 0);
            if (twice) CellDoubleClick?.Invoke(this, e);
            if (e.Cancel || m.Button != MouseButtons.Left) return;
            if (m.RowIndex < 0 && m.ColumnIndex >= 0)
            {
                if (!twice && s.Columns[m.ColumnIndex].AllowAutoSort) s.AutoSortColumn(m.ColumnIndex);
                return;
            }
            if (m.RowIndex < 0 || m.ColumnIndex < 0) return;
            var type = s.Cells[m.RowIndex, m.ColumnIndex].EffectiveType;
            if (type is CheckBoxCellType) { if (!twice) ToggleCheck(m.RowIndex, m.ColumnIndex); }
            else if (type is ComboBoxCellType) { if (!twice && BeginEdit(null, false) && editor is ComboBox cb) cb.DroppedDown = true; }
            else if (twice) BeginEdit(null, false);
        }

        void ToggleCheck(int row, int column)
        {
            var s = ActiveSheet;
            if (row < 0 || row >= s.RowCount || column < 0 || column >= s.ColumnCount) return;
            var cell = s.Cells[row, column];
            if (!(cell.EffectiveType is CheckBoxCellType) || !s.CanEdit(row, column, true)) return;
            cell.Value = !CheckBoxCellType.IsTrue(cell.Value);
            ButtonClicked?.Invoke(this, new EditorNotifyEventArgs(null, row, column));
        }

        internal void ForwardClick(EventArgs e) => OnClick(e);
        internal void ForwardDoubleClick(EventArgs e) => OnDoubleClick(e);

        // ---------------------------------------------------------------- editing

        /// <summary>True while a cell is being edited; setting it starts or ends editing the active cell.</summary>
        public bool EditMode
        {
            get => editor != null;
            set { if (value) StartCellEditing(null, false); else EndEdit(true); }
        }

        public void StartCellEditing(EventArgs e, bool selectAll) => BeginEdit(null, selectAll);

        public bool StopCellEditing() { EndEdit(true); return true; }

        bool BeginEdit(string typed, bool selectAll)
        {
            if (editor != null) return true;
            if (Sheets.Count == 0) return false;
            var s = ActiveSheet;
            int r = s.ActiveRowIndex, c = s.ActiveColumnIndex;
            if (r < 0 || r >= s.RowCount || c < 0 || c >= s.ColumnCount || !s.CanEdit(r, c)) return false;
            var cell = s.Cells[r, c];
            var type = cell.EffectiveType;
            if (type.Editor == EditorKind.Check) return false;
            var starting = new EditModeStartingEventArgs(r, c);
            EditModeStarting?.Invoke(this, starting);
            if (starting.Cancel) return false;
            EnsureSynced();
            ShowActiveCell(s);
            if (!IsHandleCreated || r >= grid.RowCount || c >= grid.ColumnCount) return false;
            Rectangle rect = grid.GetCellDisplayRectangle(c, r, false);
            if (rect.Width <= 0 || rect.Height <= 0)
            {
                // Scrolled out of sight: bring the cell into view first.
                grid.FirstDisplayedScrollingRowIndex = r;
                grid.FirstDisplayedScrollingColumnIndex = c;
                rect = grid.GetCellDisplayRectangle(c, r, false);
                if (rect.Width <= 0 || rect.Height <= 0) return false;
            }

            editStartText = cell.Text;
            Control ed;
            if (type is ComboBoxCellType combo)
            {
                if (comboEditor == null) comboEditor = NewEditor(new EditCombo(this));
                var cb = comboEditor;
                cb.Items.Clear();
                cb.DropDownStyle = combo.Editable ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
                cb.MaxDropDownItems = Math.Max(1, Math.Min(100, combo.MaxDrop));
                cb.Items.AddRange(combo.Items.Cast<object>().ToArray());
                int i = Array.IndexOf(combo.Items, editStartText);
                if (i >= 0) cb.SelectedIndex = i; else if (combo.Editable) cb.Text = editStartText;
                ed = cb;
            }
            else
            {
                if (textEditor == null) textEditor = NewEditor(new EditBox(this) { BorderStyle = BorderStyle.None });
                var tb = textEditor;
                tb.Text = typed ?? editStartText;
                tb.TextAlign = cell.HorizontalAlignment == CellHorizontalAlignment.Right || (cell.HorizontalAlignment == CellHorizontalAlignment.General && type is NumberCellType)
                    ? HorizontalAlignment.Right : cell.HorizontalAlignment == CellHorizontalAlignment.Center ? HorizontalAlignment.Center : HorizontalAlignment.Left;
                ed = tb;
            }
            ed.Font = cell.Font ?? grid.Font;
            ed.BackColor = cell.BackColor.IsEmpty ? SystemColors.Window : cell.BackColor;
            rect.Offset(grid.Location);
            ed.Bounds = rect;
            editRow = r; editColumn = c;
            editor = ed;
            ed.Visible = true;
            ed.BringToFront();
            ed.Focus();
            if (ed is TextBox box)
            {
                if (typed == null && (selectAll || EditModeReplace)) box.SelectAll();
                else box.Select(box.TextLength, 0);
            }
            EditModeOn?.Invoke(this, EventArgs.Empty);
            return true;
        }

        EditBox textEditor;
        EditCombo comboEditor;

        /// <summary>The editors are made once and kept hidden between edits.</summary>
        T NewEditor<T>(T ed) where T : Control
        {
            ed.Visible = false;
            ed.TextChanged += (o, a) => { if (editor == ed) EditChange?.Invoke(this, new EditorNotifyEventArgs(ed, editRow, editColumn)); };
            if (ed is ComboBox cb) cb.DropDownClosed += (o, a) => ComboClosed(cb);
            Controls.Add(ed);
            return ed;
        }

        /// <summary>A combo's list closed: the chosen item goes into the cell, then ComboCloseUp.</summary>
        void ComboClosed(ComboBox cb)
        {
            if (editor != cb) return;
            var cell = ActiveSheet.Cells[editRow, editColumn];
            string text = cb.DropDownStyle == ComboBoxStyle.DropDownList ? cb.SelectedItem as string ?? "" : cb.Text;
            if (text != editStartText) { cell.Text = text; editStartText = text; }
            ComboCloseUp?.Invoke(this, new EditorNotifyEventArgs(cb, editRow, editColumn));
        }

        /// <summary>Ends editing; commit puts the editor's text into the cell when it was changed.</summary>
        void EndEdit(bool commit)
        {
            var ed = editor;
            if (ed == null) return;
            editor = null;
            string text = ed is ComboBox cb && cb.DropDownStyle == ComboBoxStyle.DropDownList ? cb.SelectedItem as string ?? "" : ed.Text;
            if (commit && text != editStartText && Sheets.Count > 0)
                ActiveSheet.Cells[editRow, editColumn].Text = text;
            if (ed.ContainsFocus) grid.Focus();
            ed.Visible = false;
            EditModeOff?.Invoke(this, EventArgs.Empty);
            grid.Invalidate();
        }

        internal void GridScrolled() => EndEdit(true);

        internal Control Editor => editor;
    }

    /// <summary>The DataGridView the grid draws with; keys and clicks go on to its FpSpread.</summary>
    internal class SpreadGrid : DataGridView
    {
        readonly FpSpread owner;
        internal bool Syncing;

        public SpreadGrid(FpSpread owner)
        {
            this.owner = owner;
            VirtualMode = true;
            ReadOnly = true;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToOrderColumns = false;
            AllowUserToResizeRows = false;
            EditMode = DataGridViewEditMode.EditProgrammatically;
            RowTemplate.MinimumHeight = 2;
            BorderStyle = BorderStyle.FixedSingle;
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True;
            DefaultCellStyle.SelectionBackColor = Color.FromArgb(200, 220, 255);
            DefaultCellStyle.SelectionForeColor = Color.Black;
            ShowCellToolTips = false;
        }

        SheetView Sheet => owner.Sheets.Count == 0 ? null : owner.ActiveSheet;

        protected override void OnCellValueNeeded(DataGridViewCellValueEventArgs e)
        {
            var s = Sheet;
            if (s != null && s.HasCell(e.RowIndex, e.ColumnIndex))
            {
                var cell = s.Cells[e.RowIndex, e.ColumnIndex];
                e.Value = cell.EffectiveType is CheckBoxCellType ? "" : cell.Text;
            }
            base.OnCellValueNeeded(e);
        }

        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            base.OnCellFormatting(e);
            var s = Sheet;
            if (s == null || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            // The cells a span covers take the style of its first cell.
            var at = spans.TryGetValue(new Point(e.ColumnIndex, e.RowIndex), out var first) ? first : new Point(e.ColumnIndex, e.RowIndex);
            var cell = s.Cells[at.Y, at.X];
            var st = e.CellStyle;
            if (!cell.BackColor.IsEmpty) st.BackColor = cell.BackColor;
            if (!cell.ForeColor.IsEmpty) st.ForeColor = cell.ForeColor;
            if (cell.Font != null) st.Font = cell.Font;
            st.WrapMode = cell.EffectiveType.Wrap ? DataGridViewTriState.True : DataGridViewTriState.False;
            st.Alignment = Align(cell.HorizontalAlignment, cell.VerticalAlignment, cell.EffectiveType is NumberCellType);
            e.FormattingApplied = true;
        }

        static DataGridViewContentAlignment Align(CellHorizontalAlignment h, CellVerticalAlignment v, bool number) =>
            (DataGridViewContentAlignment)(1 << (int)TextAlign(h, v, number));

        /// <summary>The alignment as text flags: Left, HorizontalCenter, Right (0, 1, 2) and Top, VerticalCenter,
        /// Bottom (0, 4, 8) add up to the bit of the grid's content alignment.</summary>
        static TextFormatFlags TextAlign(CellHorizontalAlignment h, CellVerticalAlignment v, bool number)
        {
            int col = h == CellHorizontalAlignment.Center ? 1 : h == CellHorizontalAlignment.Right || (h == CellHorizontalAlignment.General && number) ? 2 : 0;
            int row = v == CellVerticalAlignment.Top ? 0 : v == CellVerticalAlignment.Bottom ? 2 : 1;
            return (TextFormatFlags)(row * 4 + col);
        }

        // The cells spans cover (column, row), each with its span's first cell; found again at each paint.
        readonly Dictionary<Point, Point> spans = new Dictionary<Point, Point>();

        protected override void OnPaint(PaintEventArgs e)
        {
            spans.Clear();
            var s = Sheet;
            for (int r = 0; s != null && r < s.RowCount; r++)
                for (int c = 0; c < s.Rows[r].cells.Count; c++)
                {
                    var cell = s.Rows[r].cells[c];
                    if (cell == null || cell.ColumnSpan * cell.RowSpan == 1) continue;
                    for (int i = 0; i < cell.RowSpan; i++)
                        for (int j = 0; j < cell.ColumnSpan; j++) spans[new Point(c + j, r + i)] = new Point(c, r);
                }
            base.OnPaint(e);
        }

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            base.OnCellPainting(e);
            var s = Sheet;
            if (s == null || e.Handled) return;
            if (e.ColumnIndex < 0 && e.RowIndex >= 0 && e.RowIndex < s.RowCount)
            {
                // Row header: its label, as the sheet has it (rows the grid has yet to drop keep its own).
                e.PaintBackground(e.CellBounds, false);
                TextRenderer.DrawText(e.Graphics, s.Rows[e.RowIndex].Label, Font, e.CellBounds, ForeColor,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                e.Handled = true;
                return;
            }
            if (e.RowIndex >= 0 && e.ColumnIndex >= 0 && spans.TryGetValue(new Point(e.ColumnIndex, e.RowIndex), out var at))
            {
                // A span: each cell it covers draws its part of the span, in the first cell's style (as
                // formatted): the grid lines and border round the span, the first cell's text across it.
                var a = s.Cells[at.Y, at.X];
                var span = e.CellBounds;
                for (int c = at.X; c < Math.Min(ColumnCount, at.X + a.ColumnSpan); c++)
                    if (c != e.ColumnIndex && Columns[c].Visible) { span.Width += Columns[c].Width; if (c < e.ColumnIndex) span.X -= Columns[c].Width; }
                for (int r = at.Y; r < Math.Min(RowCount, at.Y + a.RowSpan); r++)
                    if (r != e.RowIndex && Rows[r].Visible) { span.Height += Rows[r].Height; if (r < e.RowIndex) span.Y -= Rows[r].Height; }
                var state = e.Graphics.Save();
                e.Graphics.IntersectClip(e.CellBounds);
                e.Paint(e.CellBounds, DataGridViewPaintParts.Background | DataGridViewPaintParts.SelectionBackground);
                using (var pen = new Pen(GridColor)) e.Graphics.DrawRectangle(pen, span.X - 1, span.Y - 1, span.Width, span.Height);
                bool selected = (e.State & DataGridViewElementStates.Selected) != 0;
                TextRenderer.DrawText(e.Graphics, a.Text, e.CellStyle.Font, Rectangle.Inflate(span, -2, 0), selected ? e.CellStyle.SelectionForeColor : e.CellStyle.ForeColor,
                    TextAlign(a.HorizontalAlignment, a.VerticalAlignment, a.EffectiveType is NumberCellType) | (a.EffectiveType.Wrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine) | TextFormatFlags.NoPrefix);
                BorderPainter.Paint(e.Graphics, a.Border, span);
                e.Graphics.Restore(state);
                e.Handled = true;
                return;
            }
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || !s.HasCell(e.RowIndex, e.ColumnIndex)) return;
            var cell = s.Cells[e.RowIndex, e.ColumnIndex];
            bool check = cell.EffectiveType is CheckBoxCellType;
            if (!check && cell.Border == null) return;
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All & ~(check ? DataGridViewPaintParts.ContentForeground : 0));
            if (check)
            {
                var ct = (CheckBoxCellType)cell.EffectiveType;
                var box = new Rectangle(e.CellBounds.X + 4, e.CellBounds.Y + (e.CellBounds.Height - 13) / 2, 13, 13);
                if (ct.Caption == "") box.X = e.CellBounds.X + (e.CellBounds.Width - 13) / 2;
                ControlPaint.DrawCheckBox(e.Graphics, box, CheckBoxCellType.IsTrue(cell.Value) ? ButtonState.Checked : ButtonState.Normal);
                if (ct.Caption != "")
                    TextRenderer.DrawText(e.Graphics, ct.Caption, cell.Font ?? Font, new Rectangle(box.Right + 3, e.CellBounds.Y, e.CellBounds.Right - box.Right - 3, e.CellBounds.Height),
                        e.CellStyle.ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
            }
            BorderPainter.Paint(e.Graphics, cell.Border, e.CellBounds);
            e.Handled = true;
        }

        protected override void OnCurrentCellChanged(EventArgs e)
        {
            base.OnCurrentCellChanged(e);
            if (Syncing || CurrentCell == null || owner.Sheets.Count == 0) return;
            owner.UserMovedTo(CurrentCell.RowIndex, CurrentCell.ColumnIndex);
        }

        // Mono's grid moves its current cell to the first one when a binding context reaches it
        // (the first time a control of the form asks for one): not a move of the user's.
        protected override void OnBindingContextChanged(EventArgs e)
        {
            bool was = Syncing;
            Syncing = true;
            try { base.OnBindingContextChanged(e); }
            finally { Syncing = was; }
            if (!was && owner.Sheets.Count > 0) owner.ShowActiveCell(owner.ActiveSheet);
        }

        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            if (!Syncing) owner.TakeSelections();
        }

        protected override void OnCellMouseDown(DataGridViewCellMouseEventArgs e)
        {
            if (owner.Editor != null) owner.StopCellEditing();
            base.OnCellMouseDown(e);
        }

        protected override void OnCellMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseClick(e);
            owner.GridCellClick(e, false);
        }

        protected override void OnCellMouseDoubleClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseDoubleClick(e);
            owner.GridCellClick(e, true);
        }

        protected override void OnClick(EventArgs e) { base.OnClick(e); owner.ForwardClick(e); }
        protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); owner.ForwardDoubleClick(e); }

        protected override void OnScroll(ScrollEventArgs e)
        {
            owner.GridScrolled();
            base.OnScroll(e);
        }

        protected override void OnColumnWidthChanged(DataGridViewColumnEventArgs e)
        {
            base.OnColumnWidthChanged(e);
            var s = Sheet;
            if (Syncing || s == null || e.Column.Index >= s.ColumnCount) return;
            Syncing = true;
            try { s.Columns[e.Column.Index].Width = e.Column.Width; }
            finally { Syncing = false; }
        }

        internal static bool IsGridKey(Keys code) =>
            code == Keys.Enter || code == Keys.Tab || code == Keys.Escape || code == Keys.Up || code == Keys.Down
            || code == Keys.Left || code == Keys.Right || (code >= Keys.F1 && code <= Keys.F12) || code == Keys.Space;

        // The grid's keys reach OnKeyDown (after the form's key preview) instead of the grid's own moves.
        protected override bool IsInputKey(Keys keyData) => IsGridKey(keyData & Keys.KeyCode) || base.IsInputKey(keyData);

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            if (IsGridKey(keyData & Keys.KeyCode)) return owner.FormCmdKey(ref msg, keyData);
            return base.ProcessCmdKey(ref msg, keyData);
        }

        protected override bool ProcessDialogKey(Keys keyData) =>
            !IsGridKey(keyData & Keys.KeyCode) && base.ProcessDialogKey(keyData);

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (IsGridKey(e.KeyCode)) { owner.GridKeyDown(e); return; }
            owner.RaiseKeyDown(e);
            if (!e.Handled) base.OnKeyDown(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            owner.TypedInGrid(e);
            if (!e.Handled) base.OnKeyPress(e);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            owner.RaiseKeyUp(e);
            base.OnKeyUp(e);
        }
    }

    /// <summary>The text editor laid over a cell.</summary>
    internal class EditBox : TextBox
    {
        readonly FpSpread owner;
        public EditBox(FpSpread owner) { this.owner = owner; }

        static bool Ends(Keys code) => code == Keys.Enter || code == Keys.Tab || code == Keys.Escape || code == Keys.Up || code == Keys.Down;
        protected override bool IsInputKey(Keys keyData) => Ends(keyData & Keys.KeyCode) || base.IsInputKey(keyData);
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData) =>
            Ends(keyData & Keys.KeyCode) ? owner.FormCmdKey(ref msg, keyData) : base.ProcessCmdKey(ref msg, keyData);
        protected override bool ProcessDialogKey(Keys keyData) => !Ends(keyData & Keys.KeyCode) && base.ProcessDialogKey(keyData);
        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (Ends(e.KeyCode)) { owner.GridKeyDown(e); return; }
            owner.RaiseKeyDown(e);
            if (!e.Handled) base.OnKeyDown(e);
        }
        protected override void OnKeyPress(KeyPressEventArgs e) { owner.RaiseKeyPress(e); if (!e.Handled) base.OnKeyPress(e); }
        protected override void OnKeyUp(KeyEventArgs e) { owner.RaiseKeyUp(e); base.OnKeyUp(e); }
    }

    /// <summary>The list editor laid over a combo box cell.</summary>
    internal class EditCombo : ComboBox
    {
        readonly FpSpread owner;
        public EditCombo(FpSpread owner) { this.owner = owner; }

        bool Ends(Keys code) => !DroppedDown && (code == Keys.Enter || code == Keys.Tab || code == Keys.Escape);
        protected override bool IsInputKey(Keys keyData) => Ends(keyData & Keys.KeyCode) || base.IsInputKey(keyData);
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData) =>
            Ends(keyData & Keys.KeyCode) ? owner.FormCmdKey(ref msg, keyData) : base.ProcessCmdKey(ref msg, keyData);
        protected override bool ProcessDialogKey(Keys keyData) => !Ends(keyData & Keys.KeyCode) && base.ProcessDialogKey(keyData);
        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (Ends(e.KeyCode)) { owner.GridKeyDown(e); return; }
            owner.RaiseKeyDown(e);
            if (!e.Handled) base.OnKeyDown(e);
        }
        protected override void OnKeyUp(KeyEventArgs e) { owner.RaiseKeyUp(e); base.OnKeyUp(e); }
    }
}
