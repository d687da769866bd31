// Stand-in for ComponentOne True DBGrid for WinForms (C1.Win.C1TrueDBGrid.C1TrueDBGrid): a control holding a caption,
// a WinForms DataGridView bound to the grid's list and a footer strip. Bound mode shows the data source's list; unbound
// mode (SetDataBinding() without a source, AddRows, the row/column indexer) keeps the rows in a DataTable of its own.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace C1.Win.C1TrueDBGrid
{
    /// <summary>The shown columns of a WinForms grid in their shown order.</summary>
    internal static class ViewColumns
    {
        internal static System.Collections.Generic.List<System.Windows.Forms.DataGridViewColumn> Shown(System.Windows.Forms.DataGridView v)
        {
            var l = new System.Collections.Generic.List<System.Windows.Forms.DataGridViewColumn>();
            foreach (System.Windows.Forms.DataGridViewColumn c in v.Columns) if (c.Visible) l.Add(c);
            l.Sort((a, b) => a.DisplayIndex.CompareTo(b.DisplayIndex));
            return l;
        }
    }

    public partial class C1TrueDBGrid : BaseGrid.Frame, ISupportInitialize
    {
        private readonly GridView view;
        private readonly FooterStrip footer;
        private readonly Label captionLabel = new Label { Dock = DockStyle.Top, TextAlign = ContentAlignment.MiddleCenter, Visible = false, BorderStyle = BorderStyle.FixedSingle };
        private readonly BindingContext bindingContext = new BindingContext();
        private object dataSource;
        private string dataMember = "";
        private IList list;
        private CurrencyManager manager;
        private DataTable unboundTable;
        private bool binding;
        private int lastRow = -1, lastCol = -1;
        private bool allowUpdate = true, allowAddNew, allowDelete, recordSelectorsSet;

        public C1TrueDBGrid()
        {
            Columns = new C1DataColumnCollection(this);
            Splits = new SplitCollection(this);
            PrintInfo = new PrintInfo { Grid = this };
            view = new GridView(this) { Dock = DockStyle.Fill };
            footer = new FooterStrip(this) { Dock = DockStyle.Bottom, Visible = false };
            Controls.Add(view);
            Controls.Add(footer);
            Controls.Add(captionLabel);
            view.BindingContext = bindingContext;
        }

        internal DataGridView View { get { return view; } }

        // ---- settings ----
        public C1DataColumnCollection Columns { get; private set; }
        public SplitCollection Splits { get; private set; }
        public PrintInfo PrintInfo { get; private set; }
        public PreviewInfo PreviewInfo { get; } = new PreviewInfo();
        public List<Image> Images { get; } = new List<Image>();
        public string PropBag { get; set; }
        public string GroupByCaption { get; set; }
        public Style Style { get; set; } = new Style();
        public Style HeadingStyle { get { return Splits[0].HeadingStyle; } set { Splits[0].HeadingStyle = value; } }
        public Style FooterStyle { get { return Splits[0].FooterStyle; } set { Splits[0].FooterStyle = value; } }
        public Style EvenRowStyle { get { return Splits[0].EvenRowStyle; } set { Splits[0].EvenRowStyle = value; } }
        public Style OddRowStyle { get { return Splits[0].OddRowStyle; } set { Splits[0].OddRowStyle = value; } }
        public Style SelectedStyle { get { return Splits[0].SelectedStyle; } set { Splits[0].SelectedStyle = value; } }
        public Style CaptionStyle { get; set; } = new Style();
        public bool FetchRowStyles { get; set; }
        public bool AlternatingRows { get { return Splits[0].AlternatingRowStyle; } set { Splits[0].AlternatingRowStyle = value; view.Invalidate(); } }
        public bool ColumnHeaders { get { return view.ColumnHeadersVisible; } set { view.ColumnHeadersVisible = value; } }
        public bool ColumnFooters { get { return footer.Visible; } set { footer.Visible = value; } }
        public bool RecordSelectors { get { return Splits[0].RecordSelectors; } set { recordSelectorsSet = true; Splits[0].RecordSelectors = value; } }
        public MarqueeEnum MarqueeStyle { get { return Splits[0].MarqueeStyle; } set { Splits[0].MarqueeStyle = value; OnDisplayChanged(); } }
        public bool ExtendRightColumn { get { return Splits[0].ExtendRightColumn; } set { Splits[0].ExtendRightColumn = value; } }
        /// <summary>
        /// FilterBar and EmptyRows are only stored in this stub and change nothing on screen. In
        /// True DBGrid, FilterBar shows a filter row under the headings, and EmptyRows fills the
        /// space below the last data row with empty rows.
        /// </summary>
        public bool FilterBar { get; set; }
        public bool EmptyRows { get; set; }
        public bool AllowUpdate { get { return allowUpdate; } set { allowUpdate = value; OnDisplayChanged(); } }
        public bool AllowAddNew { get { return allowAddNew; } set { allowAddNew = value; OnDisplayChanged(); } }
        public bool AllowDelete { get { return allowDelete; } set { allowDelete = value; OnDisplayChanged(); } }
        public bool AllowSort { get; set; } = true;
        public bool AllowRowSelect { get; set; } = true;
        public bool AllowColSelect { get; set; } = true;
        /// <summary>
        /// AllowColMove is only stored here, and the inner WinForms grid is left at its default, so
        /// the user cannot drag columns whatever its value. True DBGrid lets the user move columns
        /// by dragging when it is true.
        /// </summary>
        public bool AllowColMove { get; set; }
        public bool AllowFilter { get; set; } = true;
        public bool AllowArrows { get; set; } = true;
        /// <summary>
        /// Both split flags are only stored in this stub, and no split boxes are offered. True
        /// DBGrid lets the user drag out new splits when they are set.
        /// </summary>
        public bool AllowHorizontalSplit { get; set; }
        public bool AllowVerticalSplit { get; set; }
        public bool AllowDrag { get; set; }
        /// <summary>
        /// AllowRowSizing is only stored here and does not change whether the inner grid's rows can
        /// be resized, while True DBGrid uses it to decide whether and how the user may resize
        /// rows.
        /// </summary>
        public RowSizingEnum AllowRowSizing { get; set; }
        public CellTipEnum CellTips { get; set; }
        public int CellTipsDelay { get; set; }
        public int CellTipsWidth { get; set; }
        /// <summary>
        /// DataView is only stored, and this stub always shows a flat list. True DBGrid switches to
        /// a grouped or hierarchical display according to it.
        /// </summary>
        public DataViewEnum DataView { get; set; }
        /// <summary>
        /// WrapCellPointer, TabAcrossSplits and DirectionAfterEnter are only stored here, so arrow
        /// keys never wrap from the end of a row to the next row. True DBGrid wraps the cell
        /// pointer that way when WrapCellPointer is set.
        /// </summary>
        public bool WrapCellPointer { get; set; }
        public bool TabAcrossSplits { get; set; }
        public bool FlatStyle { get; set; }
        public bool DirectionAfterEnter { get; set; }
        public bool ExposeCellMode { get; set; }
        public bool RowDivider { get; set; }
        public int RowHeight { get { return view.RowTemplate.Height; } set { view.RowTemplate.Height = Math.Max(2, value); foreach (DataGridViewRow r in view.Rows) r.Height = Math.Max(2, value); } }
        public bool HScrollBarVisible { get; set; }
        public ScrollBars ScrollBars { get { return view.ScrollBars; } set { view.ScrollBars = value; } }
        public bool InactiveStyleSet { get; set; }
        public GridLines RowDividerLines { get; set; } = new GridLines();
        public BorderStyle BorderStyleGrid { get { return view.BorderStyle; } set { view.BorderStyle = value; } }
        public object ContextMenuGrid { get; set; }
        public int VisibleRows { get { return view.DisplayedRowCount(false); } }
        public int VisibleColumns { get { return view.DisplayedColumnCount(false); } }
        public bool EditActive { get { return view.IsCurrentCellInEditMode; } set { if (value) view.BeginEdit(true); else view.EndEdit(); } }
        public int DestinationRow { get; set; }
        public int DestinationCol { get; set; }
        public int CaptionHeight { get { return captionLabel.Height; } set { captionLabel.Height = value; if (value <= 0) captionLabel.Visible = false; } }
        public Size SplitDividerSize { get; set; } = new Size(4, 4);
        public MultiSelectEnum MultiSelect { get { return multiSelect; } set { multiSelect = value; view.MultiSelect = value != MultiSelectEnum.None; } }
        private MultiSelectEnum multiSelect = MultiSelectEnum.Simple;
        public GridScrollBar VScrollBar { get { return Splits[0].VScrollBar; } }
        public GridScrollBar HScrollBar { get { return Splits[0].HScrollBar; } }
        private Style cellStyleAll;

        /// <summary>A style for all cells of the given kind (the stand-in keeps the one for all cells).</summary>
        public void AddCellStyle(CellStyleFlag condition, Style style) { if (condition == CellStyleFlag.AllCells || cellStyleAll == null) cellStyleAll = style; view.Invalidate(); }

        /// <summary>Inserts a split before the given index; the grid shows every column that some split shows.</summary>
        public void InsertHorizontalSplit(int index) { Splits.Insert(index, new Split(this)); OnDisplayChanged(); }
        public void RemoveHorizontalSplit(int index) { Splits.RemoveAt(index); OnDisplayChanged(); }

        /// <summary>The row and column under a point of the grid.</summary>
        public bool CellContaining(int x, int y, ref int rowAt, ref int colAt)
        {
            var h = view.HitTest(x - view.Left, y - view.Top);
            rowAt = h.RowIndex;
            colAt = h.ColumnIndex < 0 ? -1 : DataIndexOfViewColumn(h.ColumnIndex);
            return h.Type == DataGridViewHitTestType.Cell;
        }

        /// <summary>Writes the shown columns and rows to a tab-delimited text file.</summary>
        public void ExportToDelimitedFile(string fileName) { ExportToDelimitedFile(fileName, "\t"); }
        public void ExportToDelimitedFile(string fileName, string delimiter)
        {
            var sep = delimiter == "\t" ? "\t" : delimiter;
            var cols = new List<DataGridViewColumn>();
            foreach (var c in ViewColumns.Shown(view)) cols.Add(c);
            using (var w = new System.IO.StreamWriter(fileName, false, System.Text.Encoding.UTF8))
            {
                var head = new List<string>(); foreach (var c in cols) head.Add(c.HeaderText); w.WriteLine(string.Join(sep, head));
                foreach (DataGridViewRow r in view.Rows)
                {
                    if (!r.Visible || r.IsNewRow) continue;
                    var cells = new List<string>(); foreach (var c in cols) cells.Add(Convert.ToString(r.Cells[c.Index].FormattedValue));
                    w.WriteLine(string.Join(sep, cells));
                }
            }
        }

        internal void ClearShownRows() { view.DataSource = null; footer.Invalidate(); }

        /// <summary>The caption shown above the grid.</summary>
        public string Caption { get { return captionLabel.Text; } set { captionLabel.Text = value ?? ""; captionLabel.Visible = !string.IsNullOrEmpty(value); captionLabel.Height = Font.Height + 6; } }

        // ---- data ----
        public object DataSource { get { return dataSource; } set { SetDataBinding(value, dataMember, HasHeldColumns()); } }
        public string DataMember { get { return dataMember; } set { dataMember = value ?? ""; if (dataSource != null) SetDataBinding(dataSource, dataMember, HasHeldColumns()); } }

        private bool HasHeldColumns()
        {
            foreach (C1DataColumn c in Columns) if (!c.AutoCreated && !string.IsNullOrEmpty(c.DataField)) return true;
            return false;
        }

        public void SetDataBinding(object dataSource, string dataMember) { SetDataBinding(dataSource, dataMember, false); }

        /// <summary>Binds the list; without held fields the columns are rebuilt from the list's fields.</summary>
        public void SetDataBinding(object dataSource, string dataMember, bool holdFields)
        {
            binding = true;
            try
            {
                view.DataSource = null;
                if (list is IBindingList oldBl) oldBl.ListChanged -= OnListChanged;
                this.dataSource = dataSource;
                this.dataMember = dataMember ?? "";
                unboundTable = null;
                list = null; manager = null;
                if (dataSource != null)
                {
                    manager = bindingContext[dataSource, this.dataMember] as CurrencyManager;
                    list = manager == null ? null : manager.List;
                }
                if (list is IBindingList bl) bl.ListChanged += OnListChanged;
                var props = manager == null ? new PropertyDescriptorCollection(new PropertyDescriptor[0]) : manager.GetItemProperties();
                if (!holdFields)
                {
                    var cols = new List<C1DataColumn>();
                    foreach (PropertyDescriptor p in props)
                    {
                        if (typeof(IList).IsAssignableFrom(p.PropertyType)) continue;
                        var old = Columns.Find(p.Name);
                        cols.Add(old ?? new C1DataColumn(p.Name, p.Name, p.PropertyType) { AutoCreated = true });
                    }
                    Columns.ResetTo(cols);
                }
                foreach (C1DataColumn c in Columns)
                {
                    c.Property = null;
                    foreach (PropertyDescriptor p in props) if (string.Equals(p.Name, c.DataField, StringComparison.OrdinalIgnoreCase)) c.Property = p;
                }
                BuildViewColumns();
                view.DataMember = this.dataMember;
                view.DataSource = dataSource;
            }
            finally { binding = false; }
            OnDisplayChanged();
            footer.Invalidate();
        }

        /// <summary>Unbound mode: the grid keeps its rows in a table of its own, one column per data column.</summary>
        public void SetDataBinding()
        {
            var t = new DataTable("C1TrueDBGrid");
            for (int i = 0; i < Columns.Count; i++)
            {
                var c = Columns[i];
                var name = string.IsNullOrEmpty(c.DataField) ? "Column" + i : c.DataField;
                if (t.Columns.Contains(name)) name = name + "_" + i;
                c.DataField = name;
                t.Columns.Add(name, typeof(object));
            }
            SetDataBinding(t, "", true);
            unboundTable = t;
        }

        public void Rebind() { Rebind(true); }
        public void Rebind(bool holdFields)
        {
            if (unboundTable != null) { var t = unboundTable; SetDataBinding(t, "", true); unboundTable = t; return; }
            SetDataBinding(dataSource, dataMember, holdFields);
        }
        public void ClearFields() { Columns.Clear(); }
        public void HoldFields() { foreach (C1DataColumn c in Columns) c.AutoCreated = false; }

        private void OnListChanged(object sender, ListChangedEventArgs e) { footer.Invalidate(); }

        /// <summary>The number of rows.</summary>
        public override int RowCount { get { return list == null ? 0 : list.Count; } }

        /// <summary>The current row (its index in the list as shown).</summary>
        public int Row
        {
            get { return view.CurrentCell != null ? view.CurrentCell.RowIndex : (manager != null && list != null && list.Count > 0 ? manager.Position : -1); }
            set { MoveToRow(value); }
        }
        public object Bookmark { get { return Row; } set { MoveToRow(Convert.ToInt32(value)); } }
        public int Col
        {
            get { return view.CurrentCell == null ? -1 : DataIndexOfViewColumn(view.CurrentCell.ColumnIndex); }
            set
            {
                int r = Row;
                var dc = value >= 0 && value < Columns.Count ? view.Columns[ViewName(Columns[value])] : null;
                if (r >= 0 && r < view.Rows.Count && dc != null && dc.Visible) try { view.CurrentCell = view.Rows[r].Cells[dc.Index]; } catch (InvalidOperationException) { }
            }
        }
        public int FirstRow
        {
            get { return view.FirstDisplayedScrollingRowIndex; }
            set { if (value >= 0 && value < view.Rows.Count) try { view.FirstDisplayedScrollingRowIndex = value; } catch (InvalidOperationException) { } }
        }
        /// <summary>
        /// The setter ignores its value in this stub, so the grid does not scroll. True DBGrid
        /// scrolls so that the given column becomes the leftmost one shown.
        /// </summary>
        public int LeftCol { get { return view.FirstDisplayedScrollingColumnIndex; } set { } }

        private void MoveToRow(int row)
        {
            if (row < 0 || row >= view.Rows.Count) { if (manager != null && row >= 0 && list != null && row < list.Count) manager.Position = row; return; }
            int col = view.CurrentCell != null ? view.CurrentCell.ColumnIndex : -1;
            if (col < 0 || !view.Columns[col].Visible) { var fc = ViewColumns.Shown(view).Find(x => true); col = fc == null ? -1 : fc.Index; }
            if (col < 0) { if (manager != null) manager.Position = row; return; }
            try { view.CurrentCell = view.Rows[row].Cells[col]; } catch (InvalidOperationException) { }
        }

        public void MoveFirst() { MoveToRow(0); }
        public void MoveLast() { MoveToRow(RowCount - 1); }
        public void MoveNext() { MoveToRow(Row + 1); }
        public void MovePrevious() { MoveToRow(Row - 1); }
        public void MoveRelative(int offset) { MoveToRow(Row + offset); }

        /// <summary>Row numbers of the selected rows.</summary>
        public SelectedRowCollection SelectedRows
        {
            get
            {
                var s = new SelectedRowCollection(this);
                var idx = new SortedSet<int>();
                foreach (DataGridViewRow r in view.SelectedRows) idx.Add(r.Index);
                s.AddRange(idx);
                return s;
            }
        }
        public List<int> SelectedCols { get { var l = new List<int>(); foreach (DataGridViewColumn c in view.SelectedColumns) l.Add(DataIndexOfViewColumn(c.Index)); return l; } }

        /// <summary>The value of a cell by row and column.</summary>
        public object this[int row, int col]
        {
            get { return GetCellValue(row, Columns[col]); }
            set { SetCellValue(row, Columns[col], value); }
        }
        public object this[int row, string col]
        {
            get { return GetCellValue(row, Columns[col]); }
            set { SetCellValue(row, Columns[col], value); }
        }
        public object this[int col] { get { return Columns[col].Value; } set { Columns[col].Value = value; } }

        internal object GetCellValue(int row, C1DataColumn c)
        {
            if (list == null || row < 0 || row >= list.Count || c.Property == null) return null;
            return c.Property.GetValue(list[row]);
        }

        internal void SetCellValue(int row, C1DataColumn c, object value)
        {
            if (list == null || row < 0 || row >= list.Count || c.Property == null) return;
            var item = list[row];
            object v = value ?? DBNull.Value;
            var t = c.Property.PropertyType;
            if (!(v is DBNull) && t != typeof(object) && !t.IsInstanceOfType(v))
            {
                try { v = Convert.ChangeType(v, Nullable.GetUnderlyingType(t) ?? t); } catch (InvalidCastException) { } catch (FormatException) { }
            }
            c.Property.SetValue(item, v);
            if (item is DataRowView drv && drv.IsEdit && !(view.CurrentCell != null && view.CurrentCell.RowIndex == row && view.IsCurrentRowDirty)) drv.EndEdit();
            view.InvalidateRow(row < view.Rows.Count ? row : 0);
        }

        /// <summary>Adds empty rows to the grid's own rows (unbound mode) and returns the first new row.</summary>
        public int AddRows(int count)
        {
            if (unboundTable == null) SetDataBinding();
            int first = unboundTable.Rows.Count;
            for (int i = 0; i < count; i++) unboundTable.Rows.Add(unboundTable.NewRow());
            return first;
        }

        /// <summary>Deletes rows from the list.</summary>
        public void Delete(int start, int count)
        {
            if (list == null) return;
            for (int i = 0; i < count && start < list.Count; i++) list.RemoveAt(start);
        }
        public void Delete() { if (Row >= 0 && list != null && Row < list.Count) list.RemoveAt(Row); }
        public void Update() { if (view.IsCurrentCellInEditMode) view.EndEdit(); if (manager != null) manager.EndCurrentEdit(); }
        public void UpdateData() { Update(); }
        public void Select(int row) { if (row >= 0 && row < view.Rows.Count) view.Rows[row].Selected = true; }
        public void ClearSelected() { view.ClearSelection(); }
        public void RefetchRow() { view.Invalidate(); }
        public void RefetchRow(int row) { if (row >= 0 && row < view.Rows.Count) view.InvalidateRow(row); }
        /// <summary>
        /// The column argument is ignored here, and the whole grid is repainted instead of just
        /// that column, as True DBGrid does.
        /// </summary>
        public void RefreshCol(int col) { view.Invalidate(); }
        public void RefreshRow(int row) { if (row >= 0 && row < view.Rows.Count) view.InvalidateRow(row); }
        public new void Refresh() { base.Refresh(); footer.Invalidate(); }
        public int RowContaining(int y) { var h = view.HitTest(5, y); return h.RowIndex; }
        public int ColContaining(int x) { var h = view.HitTest(x, view.ColumnHeadersHeight + 2); return h.ColumnIndex < 0 ? -1 : DataIndexOfViewColumn(h.ColumnIndex); }
        public int RowTop(int row) { return row >= 0 && row < view.Rows.Count ? view.GetRowDisplayRectangle(row, false).Top : 0; }

        /// <summary>
        /// BeginInit and EndInit do nothing in this stub, so every setting made between them takes
        /// effect at once. True DBGrid uses the pair to hold back its layout work until
        /// initialization ends.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }

        // ---- columns handed to the DataGridView ----
        private static string ViewName(C1DataColumn c) { return "c" + c.GetHashCode(); }

        internal int DataIndexOfViewColumn(int viewIndex)
        {
            if (viewIndex < 0 || viewIndex >= view.Columns.Count) return -1;
            var name = view.Columns[viewIndex].Name;
            for (int i = 0; i < Columns.Count; i++) if (ViewName(Columns[i]) == name) return i;
            return -1;
        }

        internal C1DataColumn DataColumnOfView(int viewIndex) { int i = DataIndexOfViewColumn(viewIndex); return i < 0 ? null : Columns[i]; }

        private void BuildViewColumns()
        {
            view.Columns.Clear();
            foreach (C1DataColumn c in Columns) view.Columns.Add(MakeViewColumn(c));
        }

        private DataGridViewColumn MakeViewColumn(C1DataColumn c)
        {
            var d = ShownDisplay(c);
            DataGridViewColumn dc;
            if (d.Button) dc = new DataGridViewButtonColumn();
            else if (c.DataType == typeof(bool) && !c.ValueItems.Translate) dc = new DataGridViewCheckBoxColumn { ThreeState = c.Property == null || c.Property.PropertyType != typeof(bool) };
            else dc = new DataGridViewTextBoxColumn();
            dc.Name = ViewName(c);
            dc.DataPropertyName = c.Property != null ? c.Property.Name : "";
            return dc;
        }

        internal void OnColumnsChanged()
        {
            if (binding) return;
            if (view.DataSource == null) { BuildViewColumns(); OnDisplayChanged(); return; }
            // Columns added to a bound grid take their field when there is one.
            var props = manager == null ? null : manager.GetItemProperties();
            foreach (C1DataColumn c in Columns)
                if (c.Property == null && props != null && !string.IsNullOrEmpty(c.DataField))
                    foreach (PropertyDescriptor p in props) if (string.Equals(p.Name, c.DataField, StringComparison.OrdinalIgnoreCase)) c.Property = p;
            var keep = new HashSet<string>();
            foreach (C1DataColumn c in Columns) { keep.Add(ViewName(c)); if (view.Columns[ViewName(c)] == null) view.Columns.Add(MakeViewColumn(c)); }
            foreach (DataGridViewColumn dc in new ArrayList(view.Columns)) if (!keep.Contains(dc.Name)) view.Columns.Remove(dc);
            OnDisplayChanged();
        }

        internal void OnColumnChanged(C1DataColumn c)
        {
            if (binding) return;
            if (c.Property == null && manager != null && !string.IsNullOrEmpty(c.DataField))
            {
                foreach (PropertyDescriptor p in manager.GetItemProperties())
                    if (string.Equals(p.Name, c.DataField, StringComparison.OrdinalIgnoreCase))
                    {
                        c.Property = p;
                        var dc = view.Columns[ViewName(c)];
                        if (dc != null) { int at = dc.Index; view.Columns.RemoveAt(at); view.Columns.Insert(at, MakeViewColumn(c)); }
                    }
            }
            OnDisplayChanged();
        }

        /// <summary>Hands the split-0 display settings to the DataGridView columns.</summary>
        internal void OnDisplayChanged()
        {
            if (binding) return;
            var split = Splits[0];
            view.RowHeadersVisible = split.RecordSelectors;
            view.ReadOnly = !allowUpdate;
            var bl = list as IBindingList;
            view.AllowUserToAddRows = allowAddNew && allowUpdate && bl != null && bl.AllowNew;
            view.AllowUserToDeleteRows = allowDelete;
            var mode = split.MarqueeStyle == MarqueeEnum.HighlightRow || split.MarqueeStyle == MarqueeEnum.HighlightRowRaiseCell ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.RowHeaderSelect;
            if (view.SelectionMode != mode) try { view.SelectionMode = mode; } catch (InvalidOperationException) { }
            DataGridViewColumn last = null;
            foreach (C1DataColumn c in Columns)
            {
                var dc = view.Columns[ViewName(c)];
                if (dc == null) continue;
                var d = ShownDisplay(c);
                if ((d.Button && !(dc is DataGridViewButtonColumn)) || (!d.Button && dc is DataGridViewButtonColumn))
                {
                    int at = dc.Index; view.Columns.RemoveAt(at); dc = MakeViewColumn(c); view.Columns.Insert(at, dc);
                }
                dc.HeaderText = c.Caption;
                if (dc.Visible != d.Visible) try { dc.Visible = d.Visible; } catch (InvalidOperationException) { }
                dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet;
                if (d.Width > 0) dc.Width = Math.Max(dc.MinimumWidth, d.Width);
                dc.ReadOnly = d.Locked || (c.Property != null && c.Property.IsReadOnly);
                dc.Resizable = d.AllowSizing ? DataGridViewTriState.True : DataGridViewTriState.False;
                dc.Frozen = false;
                dc.SortMode = AllowSort && !(dc is DataGridViewButtonColumn) ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
                dc.DefaultCellStyle = new DataGridViewCellStyle();
                split.Style.ApplyTo(dc.DefaultCellStyle);
                d.Style.ApplyTo(dc.DefaultCellStyle);
                dc.HeaderCell.Style = new DataGridViewCellStyle();
                split.HeadingStyle.ApplyTo(dc.HeaderCell.Style);
                d.HeadingStyle.ApplyTo(dc.HeaderCell.Style);
                if (d.Visible) last = dc;
            }
            if (split.ExtendRightColumn && last != null) last.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            view.Invalidate();
            footer.Invalidate();
        }

        /// <summary>The display settings that show a column: those of the first split where it is visible.</summary>
        internal C1DisplayColumn ShownDisplay(C1DataColumn c)
        {
            // This stub shows one WinForms grid, so all splits share one set of shown columns and
            // split 0's row and heading styles. True DBGrid draws each split as a pane of its own
            // with its own scrolling.
            foreach (Split s in Splits.Items) { var d = s.DisplayFor(c); if (d.Visible) return d; }
            return Splits[0].DisplayFor(c);
        }

        internal int AutoSizeColumn(C1DataColumn c, int current)
        {
            var dc = view.Columns[ViewName(c)];
            if (dc == null) return current;
            return dc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, true);
        }

        internal void InvalidateFooter() { footer.Invalidate(); }

        /// <summary>The text a cell shows: its value item, its FormatText event or its number format.</summary>
        internal string FormatCell(int row, C1DataColumn c, object value)
        {
            object shown;
            if (c.ValueItems.TryTranslate(value, out shown)) return shown == null ? "" : shown.ToString();
            string text;
            var nf = c.NumberFormat ?? "";
            if (value == null || value is DBNull) text = "";
            else if (nf.Length == 0 || nf == "FormatText Event") text = Convert.ToString(value);
            else text = FormatNumber(value, nf);
            if (nf == "FormatText Event")
            {
                var e = new FormatTextEventArgs(row, Columns.IndexOf(c), c, text);
                FormatText?.Invoke(this, e);
                text = e.Value;
            }
            return text ?? "";
        }

        private static string FormatNumber(object value, string nf)
        {
            var f = value as IFormattable;
            if (f == null) return value.ToString();
            switch (nf)
            {
                case "Standard": return f.ToString("N2", null);
                case "Currency": return f.ToString("C", null);
                case "Percent": return f.ToString("P", null);
                case "Fixed": return f.ToString("F2", null);
                case "General Number": return f.ToString("G", null);
                case "Short Date": return f.ToString("d", null);
                case "Long Date": return f.ToString("D", null);
                case "Short Time": return f.ToString("t", null);
                case "Long Time": return f.ToString("T", null);
                case "General Date": return f.ToString("G", null);
                case "Yes/No": return Convert.ToBoolean(value) ? "Yes" : "No";
                case "True/False": return Convert.ToBoolean(value) ? "True" : "False";
                case "On/Off": return Convert.ToBoolean(value) ? "On" : "Off";
                default:
                    try { return f.ToString(nf, null); } catch (FormatException) { return value.ToString(); }
            }
        }

        // ---- printing: the shown rows drawn as a table ----
        internal void ShowPrintPreview()
        {
            using (var doc = MakePrintDocument())
            using (var dlg = new PrintPreviewDialog { Document = doc, Text = PrintInfo.PreviewCaption ?? PreviewInfo.Caption ?? Text })
                dlg.ShowDialog(FindForm());
        }
        internal void PrintNow() { using (var doc = MakePrintDocument()) doc.Print(); }

        private PrintDocument MakePrintDocument()
        {
            var doc = new PrintDocument();
            if (PrintInfo.PageSettings != null) doc.DefaultPageSettings = PrintInfo.PageSettings;
            int next = 0;
            doc.BeginPrint += (s, e) => next = 0;
            doc.PrintPage += (s, e) =>
            {
                var cols = new List<DataGridViewColumn>();
                foreach (var c in ViewColumns.Shown(view)) cols.Add(c);
                // Printing here draws plain black text in the grid's font, without the column and
                // row styles or colors the grid shows on screen. True DBGrid's printout carries
                // the grid's styles.
                float lh = Font.GetHeight(e.Graphics) + 4, y = e.MarginBounds.Top;
                if (!string.IsNullOrEmpty(PrintInfo.PageHeader)) { e.Graphics.DrawString(PrintInfo.PageHeader, Font, Brushes.Black, e.MarginBounds.Left, y); y += lh * 1.5f; }
                float total = 0; foreach (var c in cols) total += c.Width;
                float scale = total > e.MarginBounds.Width ? e.MarginBounds.Width / total : 1f;
                float x = e.MarginBounds.Left;
                using (var bold = new Font(Font, FontStyle.Bold))
                    foreach (var c in cols) { e.Graphics.DrawString(c.HeaderText, bold, Brushes.Black, new RectangleF(x, y, c.Width * scale, lh)); x += c.Width * scale; }
                y += lh;
                while (next < view.Rows.Count && y + lh <= e.MarginBounds.Bottom)
                {
                    var vr = view.Rows[next++];
                    if (!vr.Visible) continue;
                    x = e.MarginBounds.Left;
                    foreach (var c in cols)
                    {
                        var fv = vr.Cells[c.Index].FormattedValue;
                        e.Graphics.DrawString(fv == null ? "" : fv.ToString(), Font, Brushes.Black, new RectangleF(x, y, c.Width * scale, lh));
                        x += c.Width * scale;
                    }
                    y += lh;
                }
                e.HasMorePages = next < view.Rows.Count;
            };
            return doc;
        }

        // ---- events ----
        public event FetchRowStyleEventHandler FetchRowStyle;
        public event FetchCellStyleEventHandler FetchCellStyle;
        public event FormatTextEventHandler FormatText;
        public event OwnerDrawCellEventHandler OwnerDrawCell;
        public event FetchCellTipsEventHandler FetchCellTips;
        public event ColEventHandler HeadClick;
        /// <summary>
        /// FootClick is never raised in this stub, because the footer strip handles no mouse
        /// clicks. True DBGrid raises it when a column footer is clicked.
        /// </summary>
        public event ColEventHandler FootClick;
        public event ColEventHandler ButtonClick;
        public event ColEventHandler AfterColUpdate;
        public event BeforeColUpdateEventHandler BeforeColUpdate;
        public event ColEventHandler AfterColEdit;
        public event BeforeColEditEventHandler BeforeColEdit;
        public event ColEventHandler ColEdit;
        public event RowColChangeEventHandler RowColChange;
        public event CancelEventHandler SelChange;
        public event CancelEventHandler BeforeDelete;
        public event EventHandler AfterDelete;
        public event CancelEventHandler BeforeUpdate;
        public event EventHandler AfterUpdate;
        /// <summary>
        /// BeforeInsert is never raised here; only AfterInsert is raised, once the user has added a
        /// row. True DBGrid raises BeforeInsert first and lets its handler cancel the new row.
        /// </summary>
        public event CancelEventHandler BeforeInsert;
        public event EventHandler AfterInsert;
        public event ColEventHandler ColResize;
        public event EventHandler Change;

        /// <summary>The WinForms grid inside: formats and styles cells through the True DBGrid settings and events.</summary>
        private sealed class GridView : DataGridView
        {
            private readonly C1TrueDBGrid g;
            internal GridView(C1TrueDBGrid g)
            {
                this.g = g;
                AutoGenerateColumns = false;
                AllowUserToAddRows = false;
                AllowUserToDeleteRows = false;
                BackgroundColor = SystemColors.Window;
                ShowCellToolTips = true;
            }

            protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
            {
                base.OnCellFormatting(e);
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c == null || e.RowIndex < 0) return;
                var split = g.Splits[0];
                var d = g.ShownDisplay(c);
                if (!(Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn))
                {
                    e.Value = g.FormatCell(e.RowIndex, c, c.Property == null ? null : e.Value);
                    e.FormattingApplied = true;
                }
                var style = new Style { DefaultFont = () => e.CellStyle.Font ?? g.Font };
                if (g.cellStyleAll != null) g.cellStyleAll.ApplyTo(e.CellStyle);
                split.Style.ApplyTo(e.CellStyle);
                d.Style.ApplyTo(e.CellStyle);
                if (split.AlternatingRowStyle) { var rs = e.RowIndex % 2 == 0 ? split.EvenRowStyle : split.OddRowStyle; rs.ApplyTo(e.CellStyle); }
                if ((g.FetchRowStyles || g.Splits[0].FetchRowStyles) && g.FetchRowStyle != null)
                {
                    g.FetchRowStyle(g, new FetchRowStyleEventArgs(e.RowIndex, style));
                    style.ApplyTo(e.CellStyle);
                }
                if (d.FetchStyle && g.FetchCellStyle != null)
                {
                    var cs = new Style { DefaultFont = () => e.CellStyle.Font ?? g.Font };
                    // The condition passed is always AllCells here, whatever state the cell is in.
                    // True DBGrid reports conditions such as the current cell or a selected row,
                    // so a handler can style those cells apart.
                    g.FetchCellStyle(g, new FetchCellStyleEventArgs(CellStyleFlag.AllCells, e.RowIndex, g.Columns.IndexOf(c), d, cs));
                    cs.ApplyTo(e.CellStyle);
                }
            }

            protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
            {
                base.OnCellPainting(e);
                if (e.RowIndex == -1 && e.ColumnIndex >= 0)
                {
                    var hc = g.DataColumnOfView(e.ColumnIndex);
                    if (hc != null) { g.Splits[0].HeadingStyle.ApplyTo(e.CellStyle); g.ShownDisplay(hc).HeadingStyle.ApplyTo(e.CellStyle); }
                    return;
                }
                if (e.RowIndex < 0 || e.ColumnIndex < 0 || g.OwnerDrawCell == null) return;
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c == null) return;
                var d = g.ShownDisplay(c);
                if (!d.OwnerDraw) return;
                e.PaintBackground(e.ClipBounds, (e.State & DataGridViewElementStates.Selected) != 0);
                var oe = new OwnerDrawCellEventArgs(e.RowIndex, g.Columns.IndexOf(c), d, e.Graphics, e.CellBounds, d.Style, Convert.ToString(e.FormattedValue));
                g.OwnerDrawCell(g, oe);
                if (!oe.Handled) e.PaintContent(e.ClipBounds);
                e.Handled = true;
            }

            protected override void OnCellToolTipTextNeeded(DataGridViewCellToolTipTextNeededEventArgs e)
            {
                base.OnCellToolTipTextNeeded(e);
                if (g.FetchCellTips == null || e.RowIndex < 0) return;
                var c = g.DataColumnOfView(e.ColumnIndex);
                var fe = new FetchCellTipsEventArgs(e.RowIndex, c == null ? -1 : g.Columns.IndexOf(c), c == null ? null : g.Splits[0].DisplayFor(c));
                g.FetchCellTips(g, fe);
                if (fe.CellTip != null) e.ToolTipText = fe.CellTip;
            }

            protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
            {
                base.OnColumnHeaderMouseClick(e);
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c != null) g.HeadClick?.Invoke(g, new ColEventArgs(g.Columns.IndexOf(c), c));
            }

            protected override void OnCellContentClick(DataGridViewCellEventArgs e)
            {
                base.OnCellContentClick(e);
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c != null && e.RowIndex >= 0 && Columns[e.ColumnIndex] is DataGridViewButtonColumn) g.ButtonClick?.Invoke(g, new ColEventArgs(g.Columns.IndexOf(c), c));
            }

            protected override void OnCurrentCellChanged(EventArgs e)
            {
                base.OnCurrentCellChanged(e);
                if (g.binding) return;
                int row = CurrentCell == null ? -1 : CurrentCell.RowIndex, col = CurrentCell == null ? -1 : g.DataIndexOfViewColumn(CurrentCell.ColumnIndex);
                if (row == g.lastRow && col == g.lastCol) return;
                var ev = new RowColChangeEventArgs(g.lastRow, g.lastCol);
                g.lastRow = row; g.lastCol = col;
                g.RowColChange?.Invoke(g, ev);
            }

            protected override void OnSelectionChanged(EventArgs e)
            {
                base.OnSelectionChanged(e);
                // SelChange is raised after the selection has already changed, and a Cancel set by
                // the handler is ignored. In True DBGrid, setting Cancel keeps the old selection.
                if (!g.binding) g.SelChange?.Invoke(g, new CancelEventArgs());
            }

            protected override void OnCellBeginEdit(DataGridViewCellCancelEventArgs e)
            {
                base.OnCellBeginEdit(e);
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c == null) return;
                var be = new BeforeColEditEventArgs(g.Columns.IndexOf(c), c);
                g.BeforeColEdit?.Invoke(g, be);
                if (be.Cancel) e.Cancel = true;
            }

            protected override void OnCellEndEdit(DataGridViewCellEventArgs e)
            {
                base.OnCellEndEdit(e);
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c != null) g.AfterColEdit?.Invoke(g, new ColEventArgs(g.Columns.IndexOf(c), c));
            }

            protected override void OnEditingControlShowing(DataGridViewEditingControlShowingEventArgs e)
            {
                base.OnEditingControlShowing(e);
                e.Control.TextChanged -= EditText;
                e.Control.TextChanged += EditText;
            }

            private void EditText(object sender, EventArgs e)
            {
                if (!IsCurrentCellInEditMode || CurrentCell == null) return;
                var c = g.DataColumnOfView(CurrentCell.ColumnIndex);
                if (c != null) g.ColEdit?.Invoke(g, new ColEventArgs(g.Columns.IndexOf(c), c));
                g.Change?.Invoke(g, EventArgs.Empty);
            }

            protected override void OnCellValidating(DataGridViewCellValidatingEventArgs e)
            {
                base.OnCellValidating(e);
                if (e.Cancel || !IsCurrentCellInEditMode || !IsCurrentCellDirty) return;
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c == null) return;
                var be = new BeforeColUpdateEventArgs(g.Columns.IndexOf(c), c, g.GetCellValue(e.RowIndex, c));
                g.BeforeColUpdate?.Invoke(g, be);
                if (be.Cancel) { CancelEdit(); }
            }

            protected override void OnCellValueChanged(DataGridViewCellEventArgs e)
            {
                base.OnCellValueChanged(e);
                if (g.binding || e.RowIndex < 0) return;
                var c = g.DataColumnOfView(e.ColumnIndex);
                if (c != null) g.AfterColUpdate?.Invoke(g, new ColEventArgs(g.Columns.IndexOf(c), c));
                g.footer.Invalidate();
            }

            protected override void OnRowValidating(DataGridViewCellCancelEventArgs e)
            {
                base.OnRowValidating(e);
                if (g.binding || !IsCurrentRowDirty) return;
                var ce = new CancelEventArgs();
                g.BeforeUpdate?.Invoke(g, ce);
                if (ce.Cancel) e.Cancel = true;
            }

            protected override void OnRowValidated(DataGridViewCellEventArgs e)
            {
                bool dirty = IsCurrentRowDirty;
                base.OnRowValidated(e);
                if (dirty && !g.binding) g.AfterUpdate?.Invoke(g, EventArgs.Empty);
            }

            protected override void OnUserDeletingRow(DataGridViewRowCancelEventArgs e)
            {
                base.OnUserDeletingRow(e);
                var ce = new CancelEventArgs();
                g.BeforeDelete?.Invoke(g, ce);
                if (ce.Cancel) e.Cancel = true;
            }

            protected override void OnUserDeletedRow(DataGridViewRowEventArgs e) { base.OnUserDeletedRow(e); g.AfterDelete?.Invoke(g, EventArgs.Empty); }
            protected override void OnUserAddedRow(DataGridViewRowEventArgs e) { base.OnUserAddedRow(e); g.AfterInsert?.Invoke(g, EventArgs.Empty); }

            protected override void OnColumnWidthChanged(DataGridViewColumnEventArgs e)
            {
                base.OnColumnWidthChanged(e);
                var c = g.DataColumnOfView(e.Column.Index);
                if (c != null && !g.binding) { g.ColResize?.Invoke(g, new ColEventArgs(g.Columns.IndexOf(c), c)); }
                g.footer.Invalidate();
            }

            protected override void OnScroll(ScrollEventArgs e) { base.OnScroll(e); g.footer.Invalidate(); }

            protected override void OnDataError(bool displayErrorDialogIfNoHandler, DataGridViewDataErrorEventArgs e) { e.ThrowException = false; }

            // The grid's own mouse and key events are those of the control inside.
            protected override void OnClick(EventArgs e) { base.OnClick(e); g.OnClick(e); }
            protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); g.OnDoubleClick(e); }
            protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); g.OnMouseClick(Shift(e)); }
            protected override void OnMouseDoubleClick(MouseEventArgs e) { base.OnMouseDoubleClick(e); g.OnMouseDoubleClick(Shift(e)); }
            protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); g.OnMouseDown(Shift(e)); }
            protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); g.OnMouseUp(Shift(e)); }
            protected override void OnMouseMove(MouseEventArgs e) { base.OnMouseMove(e); g.OnMouseMove(Shift(e)); }
            protected override void OnKeyDown(KeyEventArgs e) { base.OnKeyDown(e); if (!e.Handled) g.OnKeyDown(e); }
            protected override void OnKeyUp(KeyEventArgs e) { base.OnKeyUp(e); if (!e.Handled) g.OnKeyUp(e); }
            protected override void OnKeyPress(KeyPressEventArgs e) { base.OnKeyPress(e); if (!e.Handled) g.OnKeyPress(e); }
            private MouseEventArgs Shift(MouseEventArgs e) { return new MouseEventArgs(e.Button, e.Clicks, e.X + Left, e.Y + Top, e.Delta); }
        }

        /// <summary>The column footers, drawn under the grid's columns.</summary>
        private sealed class FooterStrip : Control
        {
            private readonly C1TrueDBGrid g;
            internal FooterStrip(C1TrueDBGrid g)
            {
                this.g = g;
                SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
                Height = 22;
                BackColor = SystemColors.Control;
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                base.OnPaint(e);
                var v = g.view;
                var split = g.Splits[0];
                int x = (v.RowHeadersVisible ? v.RowHeadersWidth : 0) - v.HorizontalScrollingOffset;
                foreach (var dc in ViewColumns.Shown(v))
                {
                    var c = g.DataColumnOfView(dc.Index);
                    var rect = new Rectangle(x, 0, dc.Width, Height - 1);
                    x += dc.Width;
                    if (c == null) continue;
                    var d = g.ShownDisplay(c);
                    var st = d.FooterStyle;
                    Font stFont = st.Font;
                    var back = !st.BackColor.IsEmpty ? st.BackColor : !split.FooterStyle.BackColor.IsEmpty ? split.FooterStyle.BackColor : BackColor;
                    using (var b = new SolidBrush(back)) e.Graphics.FillRectangle(b, rect);
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, rect);
                    var fore = !st.ForeColor.IsEmpty ? st.ForeColor : ForeColor;
                    var align = st.HorizontalAlignment != AlignHorzEnum.General ? st : d.Style;
                    using (var b = new SolidBrush(fore))
                    using (var sf = align.ToStringFormat())
                        e.Graphics.DrawString(c.FooterText ?? "", stFont, b, Rectangle.Inflate(rect, -2, 0), sf);
                }
            }
        }
    }

    /// <summary>Row numbers of the selected rows.</summary>
    public class SelectedRowCollection : List<int>
    {
        private readonly C1TrueDBGrid grid;
        internal SelectedRowCollection(C1TrueDBGrid grid) { this.grid = grid; }
        public new void Add(int row) { grid.Select(row); base.Add(row); }
        public new void Clear() { grid.ClearSelected(); base.Clear(); }
    }
}
