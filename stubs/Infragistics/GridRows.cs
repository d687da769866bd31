// Stand-in for Infragistics.Win.UltraWinGrid (Infragistics NetAdvantage WinForms grid): rows, cells, selection and
// the grid's event arguments. A row wraps one item of the bound list; a cell reads and writes that item's property.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public enum RowType { DataRow = 0, GroupByRow, FilterRow, SummaryRow, TemplateAddRow }
    public enum IncludeRowTypes { DataRowsOnly = 0, GroupByRowsOnly, SpecialRows, All }

    public class UltraGridRow : Infragistics.Shared.SubObjectBase, Infragistics.Shared.ISelectableItem
    {
        private readonly UltraGridBand band;
        private readonly object key;
        private int index;
        private CellsCollection cells;
        private bool hidden;
        private Appearance appearance;
        internal readonly Dictionary<UltraGridColumn, object> Unbound = new Dictionary<UltraGridColumn, object>();

        internal UltraGridRow(UltraGridBand band, object key) { this.band = band; this.key = key; }
        internal void SetIndex(int i) { index = i; }
        internal IGridHost Host { get { return band.Host; } }

        public UltraGridBand Band { get { return band; } }
        public int Index { get { return index; } }
        /// <summary>
        /// ListIndex gives the same value as Index in this stub; in the real grid Index is the
        /// row's position in its rows collection and ListIndex its position in the bound list, and
        /// the two differ once rows are sorted.
        /// </summary>
        public int ListIndex { get { return index; } }
        public int VisibleIndex
        {
            get
            {
                int n = 0;
                foreach (var r in Host.Model.Rows) { if (r == this) return n; if (!r.HiddenResolved) n++; }
                return -1;
            }
        }
        public object ListObject { get { return Host.Model.ItemAt(index); } }
        public CellsCollection Cells { get { return cells ?? (cells = new CellsCollection(this)); } }
        /// <summary>
        /// Always true in this stub, even for UltraGridGroupByRow and UltraGridFilterRow, which
        /// report false in the real grid; the other Is...Row flags and RowType are fixed too, so a
        /// group-by row here reports RowType.DataRow.
        /// </summary>
        public bool IsDataRow { get { return true; } }
        public bool IsGroupByRow { get { return false; } }
        public bool IsFilterRow { get { return false; } }
        public bool IsAddRow { get { return false; } }
        public bool IsTemplateAddRow { get { return false; } }
        public bool IsSummaryRow { get { return false; } }
        public bool IsUnmodifiedTemplateAddRow { get { return false; } }
        public bool IsFilteredOut { get { return !band.ColumnFilters.Passes(this); } }
        public bool IsActiveRow { get { var a = Host.Owner == null ? null : Host.Owner.ActiveRow; return a == this; } }
        public bool IsDeleted { get { var drv = ListObject as DataRowView; return drv == null || drv.Row.RowState == DataRowState.Deleted || drv.Row.RowState == DataRowState.Detached; } }
        public bool DataChanged { get { var drv = ListObject as DataRowView; return drv != null && (drv.IsEdit || drv.Row.RowState != DataRowState.Unchanged); } }
        public RowType RowType { get { return RowType.DataRow; } }
        /// <summary>
        /// ParentRow, ChildBands, HasChild and GetChild never reach any child or parent rows here,
        /// unlike the real grid bound to hierarchical data, where they lead to the rows of related
        /// bands.
        /// </summary>
        public UltraGridRow ParentRow { get { return null; } }
        public UltraGridChildBandsCollection ChildBands { get; } = new UltraGridChildBandsCollection();
        public bool HasChild() { return false; }
        public bool HasChild(bool includeHidden) { return false; }
        /// <summary>
        /// Expanded and Height only store the value in this stub; in the real grid setting them
        /// expands the row or changes its drawn height.
        /// </summary>
        public bool Expanded { get; set; }
        public string CardCaption { get; set; }
        public bool Activated { get { return IsActiveRow; } }
        public bool IsSelectable { get { return true; } }
        public string Description { get; set; }
        public string ToolTipText { get; set; }
        public int Height { get; set; }
        public bool Fixed { get; set; }
        public Activation Activation { get; set; }
        public Appearance RowSelectorAppearance { get; set; } = new Appearance();
        public Appearance PreviewAppearance { get; set; } = new Appearance();
        public Appearance CellAppearance { get; set; } = new Appearance();
        public UltraGridRow GetSibling(SiblingRow sibling) { return GetSibling(sibling, false); }
        public UltraGridRow GetSibling(SiblingRow sibling, bool spanBands)
        {
            var rows = Host.Model.Rows;
            switch (sibling)
            {
                case SiblingRow.First: return rows.Count > 0 ? rows[0] : null;
                case SiblingRow.Last: return rows.Count > 0 ? rows[rows.Count - 1] : null;
                case SiblingRow.Next: return index + 1 < rows.Count ? rows[index + 1] : null;
                case SiblingRow.Previous: return index > 0 && index - 1 < rows.Count ? rows[index - 1] : null;
            }
            return null;
        }
        public bool HasNextSibling() { return index + 1 < Host.Model.Rows.Count; }
        public bool HasPrevSibling() { return index > 0; }
        public UltraGridRow GetChild(ChildRow child) { return null; }

        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; Invalidate(); }
        }
        internal bool HasAppearance { get { return appearance != null; } }

        internal bool HiddenResolved { get { return hidden || (band.Layout.Override.RowFilterAction != RowFilterAction.AppearancesOnly && IsFilteredOut); } }
        public bool Hidden { get { return hidden; } set { hidden = value; Host.OnRowChanged(this); } }

        internal DataGridViewRow ViewRow
        {
            get
            {
                var v = Host.View;
                return v != null && index >= 0 && index < v.Rows.Count ? v.Rows[index] : null;
            }
        }

        public bool Selected
        {
            get { var r = ViewRow; return r != null && r.Selected; }
            set { var r = ViewRow; if (r != null) r.Selected = value; }
        }

        /// <summary>Makes this row the grid's current row.</summary>
        public bool Activate()
        {
            var owner = Host.Owner;
            if (owner == null) return false;
            owner.ActiveRow = this;
            return true;
        }

        public void Refresh() { Invalidate(); }
        public void Refresh(RefreshRow action) { if (action == RefreshRow.FireInitializeRow) Host.OnRowChanged(this); Invalidate(); }
        public void Invalidate() { var v = Host.View; if (v != null && index >= 0 && index < v.Rows.Count) v.InvalidateRow(index); }

        /// <summary>Commits the row's pending edit to the bound item.</summary>
        public bool Update()
        {
            var v = Host.View;
            if (v != null && v.IsCurrentRowDirty && v.CurrentCell != null && v.CurrentCell.RowIndex == index) v.EndEdit();
            var e = ListObject as IEditableObject;
            if (e != null) e.EndEdit();
            return true;
        }

        public void CancelUpdate() { var e = ListObject as IEditableObject; if (e != null) e.CancelEdit(); }

        /// <summary>Deletes the bound item.</summary>
        public bool Delete() { return Delete(true); }
        public bool Delete(bool displayPrompt)
        {
            var owner = Host.Owner;
            if (owner != null && !owner.FireBeforeRowsDeleted(new[] { this }, displayPrompt)) return false;
            var list = Host.Model.List;
            if (list == null || index < 0 || index >= list.Count) return false;
            list.RemoveAt(index);
            if (owner != null) owner.FireAfterRowsDeleted();
            return true;
        }

        public object GetCellValue(UltraGridColumn column) { return Cells[column].Value; }
        public object GetCellValue(string key) { return Cells[key].Value; }
        public string GetCellText(UltraGridColumn column) { return Cells[column].Text; }
        /// <summary>
        /// ExpandAll and CollapseAll do nothing in this stub; the real methods expand or collapse
        /// the row's descendant rows.
        /// </summary>
        public void ExpandAll() { }
        public void CollapseAll() { }
        public override string ToString() { return "Row " + index; }
    }

    public enum SiblingRow { First = 0, Last, Next, Previous }
    public enum ChildRow { First = 0, Last }
    public enum RefreshRow { RefreshDisplay = 0, ReloadData, FireInitializeRow, RecalculateFormulas }

    public class UltraGridChildBand { public RowsCollection Rows { get; internal set; } public UltraGridBand Band { get; internal set; } }
    public class UltraGridChildBandsCollection : List<UltraGridChildBand>
    {
        public UltraGridChildBand this[string key] { get { return Find(b => b.Band != null && b.Band.Key == key); } }
        public bool HasChildRows { get { return false; } }
    }

    public class UltraGridGroupByRow : UltraGridRow
    {
        internal UltraGridGroupByRow(UltraGridBand band) : base(band, new object()) { }
        public object Value { get; set; }
        public RowsCollection Rows { get; internal set; }
        public UltraGridColumn Column { get; internal set; }
    }

    public class UltraGridFilterRow : UltraGridRow
    {
        internal UltraGridFilterRow(UltraGridBand band) : base(band, new object()) { }
    }

    /// <summary>The rows of a band, in the bound list's order.</summary>
    public class RowsCollection : IEnumerable
    {
        private readonly IGridHost host;
        private readonly UltraGridBand band;
        internal RowsCollection(IGridHost host, UltraGridBand band) { this.host = host; this.band = band; }

        /// <summary>
        /// Any band other than band 0 gets an empty list here, so child bands never have rows in
        /// this stub.
        /// </summary>
        private List<UltraGridRow> Items { get { return host == null || band.Index != 0 ? new List<UltraGridRow>() : host.Model.Rows; } }
        public UltraGridBand Band { get { return band; } }
        public int Count { get { return Items.Count; } }
        public int VisibleRowCount { get { int n = 0; foreach (var r in Items) if (!r.HiddenResolved) n++; return n; } }
        public int FilteredInRowCount { get { int n = 0; foreach (var r in Items) if (!r.IsFilteredOut) n++; return n; } }
        public UltraGridRow this[int index] { get { return Items[index]; } }
        public UltraGridRow ParentRow { get { return null; } }
        public bool IsGroupByRows { get { return false; } }
        public UltraGridRow[] All { get { return Items.ToArray(); } }
        public int IndexOf(UltraGridRow row) { return Items.IndexOf(row); }
        public bool Contains(UltraGridRow row) { return Items.Contains(row); }
        public UltraGridRow GetRowWithListIndex(int listIndex) { return host.Model.GetRowAt(listIndex); }
        public UltraGridRow GetRowAtVisibleIndex(int visibleIndex) { int n = 0; foreach (var r in Items) { if (r.HiddenResolved) continue; if (n++ == visibleIndex) return r; } return null; }
        public UltraGridFilterRow FilterRow { get { return new UltraGridFilterRow(band); } }
        public ColumnFiltersCollection ColumnFilters { get { return band.ColumnFilters; } }
        public void CopyTo(Array array, int index) { ((ICollection)Items).CopyTo(array, index); }
        public SummaryValuesCollection SummaryValues { get { return new SummaryValuesCollection(band, this); } }
        public UltraGridRow[] GetFilteredInNonGroupByRows() { return Items.FindAll(r => !r.IsFilteredOut).ToArray(); }
        /// <summary>
        /// The row type and band arguments are ignored in this stub and every band-0 row is
        /// returned, whereas the real method yields only rows of the requested type from the
        /// requested bands.
        /// </summary>
        public IEnumerable GetRowEnumerator(GridRowType rowTypes, UltraGridBand band, UltraGridBand ancestorBand) { return Items.ToArray(); }
        public IEnumerable GetFilteredInNonGroupByRowsEnumerable() { return GetFilteredInNonGroupByRows(); }
        /// <summary>
        /// These do nothing in this stub; the real methods expand or collapse the rows, and their
        /// descendants when recursive is true.
        /// </summary>
        public void ExpandAll(bool recursive) { }
        public void CollapseAll(bool recursive) { }
        public void Refresh(RefreshRow action) { foreach (var r in Items) r.Refresh(action); }
        public void Refresh(RefreshRow action, bool recursive) { Refresh(action); }

        /// <summary>Adds a new item to the bound list and returns its row.</summary>
        public UltraGridRow Add()
        {
            var list = host.Model.List as IBindingList;
            if (list == null || !list.AllowNew) return null;
            var owner = host.Owner;
            if (owner != null && !owner.FireBeforeRowInsert(band)) return null;
            var item = list.AddNew();
            var e = item as IEditableObject;
            if (e != null) e.EndEdit();
            int i = list.IndexOf(item);
            return host.Model.GetRowAt(i);
        }

        public IEnumerator GetEnumerator() { return Items.ToArray().GetEnumerator(); }
    }

    public enum GridRowType { DataRow = 0, GroupByRow }

    public class UltraGridCell : Infragistics.Shared.SubObjectBase, Infragistics.Shared.ISelectableItem
    {
        private Appearance appearance;
        private IValueList valueList;
        internal UltraGridCell(UltraGridRow row, UltraGridColumn column) { Row = row; Column = column; }

        public UltraGridRow Row { get; private set; }
        public UltraGridColumn Column { get; private set; }
        public UltraGridBand Band { get { return Row.Band; } }
        public Activation Activation { get; set; }
        public ColumnStyle Style { get; set; }
        public string ToolTipText { get; set; }
        public bool Hidden { get; set; }
        public bool IsFilterRowCell { get { return false; } }
        public bool IsActiveCell { get { var o = Row.Host.Owner; return o != null && o.ActiveCell == this; } }
        public bool DataChanged { get; internal set; }
        public object OriginalValue { get; internal set; }
        public Appearance SelectedAppearance { get; set; } = new Appearance();
        public Appearance ButtonAppearance { get; set; } = new Appearance();
        public Appearance ActiveAppearance { get; set; } = new Appearance();
        /// <summary>
        /// A new editor object is built on each read in this stub, holding only whether a text box
        /// is editing this cell, whereas the real property returns the editor resolved for the
        /// column.
        /// </summary>
        public Infragistics.Win.EmbeddableEditorBase EditorResolved { get { var v = Row.Host.View; return new Infragistics.Win.EmbeddableEditorBase(v != null && IsInEditMode && v.EditingControl is TextBoxBase); } }
        public Control EditorControl { get; set; }
        public object Editor { get; set; }
        public IValueList ValueList { get { return valueList; } set { valueList = value; Row.Invalidate(); } }
        public IValueList ValueListResolved { get { return valueList ?? Column.ValueList; } }
        public bool IsInEditMode { get { var v = Row.Host.View; return v != null && v.IsCurrentCellInEditMode && IsActiveCell; } }
        /// <summary>
        /// SelStart, SelLength, SelText and DroppedDown only store values in this stub; in the real
        /// grid they read and change the edited text's selection or open the cell's drop-down.
        /// </summary>
        public int SelStart { get; set; }
        public int SelLength { get; set; }
        public string SelText { get; set; }
        public bool DroppedDown { get; set; }
        public DefaultableBoolean TabStop { get; set; }
        public bool IsSelectable { get { return true; } }
        public bool CanEnterEditMode { get { return Activation == Activation.AllowEdit && Row.Activation == Activation.AllowEdit && Column.CellActivation == Activation.AllowEdit && !Column.IsReadOnly; } }

        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; Row.Invalidate(); }
        }
        internal bool HasAppearance { get { return appearance != null; } }

        /// <summary>The cell's value: the bound item's property, or the row's unbound value.</summary>
        public object Value
        {
            get
            {
                if (Column.IsBound && Column.Property != null)
                {
                    var item = Row.ListObject;
                    if (item == null) return null;
                    var drv = item as DataRowView;
                    if (drv != null && (drv.Row.RowState == DataRowState.Deleted || drv.Row.RowState == DataRowState.Detached) && !drv.IsNew) return null;
                    return Column.Property.GetValue(item);
                }
                object v;
                return Row.Unbound.TryGetValue(Column, out v) ? v : Column.DefaultCellValue;
            }
            set
            {
                var host = Row.Host;
                if (!host.FireBeforeCellUpdate(this, value)) return;
                SetValueCore(value);
                host.FireAfterCellUpdate(this);
            }
        }

        internal void SetValueCore(object value)
        {
            OriginalValue = Value;
            if (Column.IsBound && Column.Property != null)
            {
                var item = Row.ListObject;
                if (item == null) return;
                object v = value;
                if (v == null && item is DataRowView) v = DBNull.Value;
                else if (v != null && !(v is DBNull) && !Column.DataType.IsInstanceOfType(v))
                {
                    try { v = Convert.ChangeType(v, Column.DataType); } catch (InvalidCastException) { } catch (FormatException) { }
                }
                Column.Property.SetValue(item, v);
                var drv = item as DataRowView;
                // A value set on a row other than the grid's current row is committed at once; the current row's
                // edit is committed when the row changes or UpdateData is called.
                var view = Row.Host.View;
                if (drv != null && drv.IsEdit && (view == null || view.CurrentCell == null || view.CurrentCell.RowIndex != Row.Index)) drv.EndEdit();
            }
            else
            {
                Row.Unbound[Column] = value;
                Row.Invalidate();
            }
            DataChanged = true;
        }

        /// <summary>The text the cell shows.</summary>
        public string Text
        {
            get
            {
                var v = Row.Host.View;
                if (v != null && IsActiveCell && v.IsCurrentCellInEditMode && v.EditingControl != null) return v.EditingControl.Text;
                var vl = ValueListResolved;
                var val = Value;
                if (vl != null) { var t = vl.GetText(val); if (t != null) return t; }
                return Column.FormatValue(val);
            }
        }

        public bool Selected
        {
            get { var v = ViewCell; return v != null && v.Selected; }
            set { var v = ViewCell; if (v != null) v.Selected = value; }
        }

        internal DataGridViewCell ViewCell
        {
            get
            {
                var r = Row.ViewRow;
                var v = Row.Host.View;
                if (r == null || v == null) return null;
                var dc = v.Columns[Column.Key];
                return dc == null ? null : r.Cells[dc.Index];
            }
        }

        public bool Activate()
        {
            var o = Row.Host.Owner;
            if (o == null) return false;
            o.ActiveCell = this;
            return true;
        }

        public void Refresh() { Row.Invalidate(); }
        public void CancelUpdate() { var v = Row.Host.View; if (v != null && IsActiveCell) v.CancelEdit(); }
        public UIElement GetUIElement() { return new CellUIElement(this); }
        public UIElement GetUIElement(bool verifyElements) { return GetUIElement(); }
        public override string ToString() { return Text; }
    }

    public class CellsCollection : IEnumerable
    {
        private readonly UltraGridRow row;
        private readonly Dictionary<UltraGridColumn, UltraGridCell> cells = new Dictionary<UltraGridColumn, UltraGridCell>();
        internal CellsCollection(UltraGridRow row) { this.row = row; }
        public int Count { get { return row.Band.Columns.Count; } }
        public UltraGridCell this[UltraGridColumn column]
        {
            get
            {
                UltraGridCell c;
                if (!cells.TryGetValue(column, out c)) { c = new UltraGridCell(row, column); cells[column] = c; }
                return c;
            }
        }
        public UltraGridCell this[string key] { get { return this[row.Band.Columns[key]]; } }
        public UltraGridCell this[int index] { get { return this[row.Band.Columns[index]]; } }
        public bool Exists(string key) { return row.Band.Columns.Exists(key); }
        public IEnumerator GetEnumerator()
        {
            var l = new List<UltraGridCell>();
            foreach (UltraGridColumn c in row.Band.Columns) l.Add(this[c]);
            return l.GetEnumerator();
        }
    }

    /// <summary>The selected rows, cells and columns of a grid, read from and handed to the WinForms grid.</summary>
    public class Selected
    {
        private readonly IGridHost host;
        internal Selected(IGridHost host) { this.host = host; }
        /// <summary>
        /// Each read builds a fresh snapshot from the WinForms grid's selection, so a collection
        /// kept by the caller does not follow later selection changes, unlike the real grid's
        /// lasting Selected collections; Columns is always empty here.
        /// </summary>
        public SelectedRowsCollection Rows { get { return new SelectedRowsCollection(host); } }
        public SelectedCellsCollection Cells { get { return new SelectedCellsCollection(host); } }
        public SelectedColsCollection Columns { get { return new SelectedColsCollection(); } }
    }

    public class SelectedRowsCollection : IEnumerable
    {
        private readonly IGridHost host;
        private readonly List<UltraGridRow> list = new List<UltraGridRow>();
        internal SelectedRowsCollection(IGridHost host)
        {
            this.host = host;
            var v = host == null ? null : host.View;
            if (v == null) return;
            var idx = new SortedSet<int>();
            foreach (DataGridViewRow r in v.SelectedRows) idx.Add(r.Index);
            if (idx.Count == 0 && (v.SelectionMode == DataGridViewSelectionMode.FullRowSelect) && v.CurrentRow != null && v.CurrentRow.Selected) idx.Add(v.CurrentRow.Index);
            foreach (int i in idx) { var r = host.Model.GetRowAt(i); if (r != null) list.Add(r); }
        }
        public int Count { get { return list.Count; } }
        public UltraGridRow this[int index] { get { return list[index]; } }
        public UltraGridRow[] All { get { return list.ToArray(); } }
        public void Add(UltraGridRow row) { row.Selected = true; list.Add(row); }
        public void AddRange(UltraGridRow[] rows) { foreach (var r in rows) Add(r); }
        public void Remove(UltraGridRow row) { row.Selected = false; list.Remove(row); }
        public void Clear() { var v = host == null ? null : host.View; if (v != null) v.ClearSelection(); list.Clear(); }
        public bool Contains(UltraGridRow row) { return list.Contains(row); }
        public void Sort() { list.Sort((a, b) => a.Index.CompareTo(b.Index)); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public class SelectedCellsCollection : IEnumerable
    {
        private readonly IGridHost host;
        private readonly List<UltraGridCell> list = new List<UltraGridCell>();
        internal SelectedCellsCollection(IGridHost host)
        {
            this.host = host;
            var v = host == null ? null : host.View;
            if (v == null) return;
            foreach (DataGridViewCell c in v.SelectedCells)
            {
                var r = host.Model.GetRowAt(c.RowIndex);
                var col = r == null ? null : r.Band.Columns.Find(v.Columns[c.ColumnIndex].Name);
                if (col != null) list.Add(r.Cells[col]);
            }
        }
        public int Count { get { return list.Count; } }
        public UltraGridCell this[int index] { get { return list[index]; } }
        public UltraGridCell[] All { get { return list.ToArray(); } }
        public void Add(UltraGridCell cell) { cell.Selected = true; list.Add(cell); }
        public void Remove(UltraGridCell cell) { cell.Selected = false; list.Remove(cell); }
        public void Clear() { var v = host == null ? null : host.View; if (v != null) v.ClearSelection(); list.Clear(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public class SelectedColsCollection : List<ColumnHeader> { public ColumnHeader[] All { get { return ToArray(); } } }

    public class UltraGridUIElement : ControlUIElementBase
    {
        internal UltraGridUIElement(Control c) : base(c) { }

        /// <summary>The element at a point of the grid: a cell, a row or a header, found through the WinForms grid's hit test.</summary>
        public override UIElement ElementFromPoint(Point point)
        {
            var g = Control as UltraGridBase;
            if (g == null) return this;
            var hit = g.HitTest(point.X, point.Y);
            if (hit.Type == DataGridViewHitTestType.Cell && hit.RowIndex >= 0)
            {
                var row = ((IGridHost)g).Model.GetRowAt(hit.RowIndex);
                var col = row == null ? null : row.Band.Columns.Find(g.Columns[hit.ColumnIndex].Name);
                if (col != null) return new CellUIElement(row.Cells[col]) { Parent = new RowUIElement(row) { Parent = this } };
                if (row != null) return new RowUIElement(row) { Parent = this };
            }
            if (hit.Type == DataGridViewHitTestType.RowHeader && hit.RowIndex >= 0)
            {
                var row = ((IGridHost)g).Model.GetRowAt(hit.RowIndex);
                if (row != null) return new RowUIElement(row) { Parent = this };
            }
            if (hit.Type == DataGridViewHitTestType.ColumnHeader && hit.ColumnIndex >= 0)
            {
                var col = g.DisplayLayout.Bands[0].Columns.Find(g.Columns[hit.ColumnIndex].Name);
                if (col != null) return new HeaderUIElement(col.Header) { Parent = this };
            }
            return this;
        }
    }

    public class RowUIElement : UIElement
    {
        public RowUIElement(UltraGridRow row) { Row = row; Context = row; }
        public UltraGridRow Row { get; private set; }
    }
    public class RowCellAreaUIElement : UIElement { }
    public class RowSelectorUIElement : UIElement { }
    public class CellUIElement : UIElement
    {
        public CellUIElement(UltraGridCell cell) { Cell = cell; Context = cell; }
        public UltraGridCell Cell { get; private set; }
        public UltraGridRow Row { get { return Cell.Row; } }
        public UltraGridColumn Column { get { return Cell.Column; } }
    }
    public class HeaderUIElement : UIElement
    {
        public HeaderUIElement(HeaderBase header) { Header = header; Context = header is ColumnHeader ? ((ColumnHeader)header).Column : header; }
        public HeaderBase Header { get; private set; }
    }
    public class ColumnHeaderUIElement : HeaderUIElement { public ColumnHeaderUIElement(HeaderBase h) : base(h) { } }

    // Event arguments and handlers of the grid.
    public class InitializeLayoutEventArgs : EventArgs { public InitializeLayoutEventArgs(UltraGridLayout layout) { Layout = layout; } public UltraGridLayout Layout { get; private set; } }
    public delegate void InitializeLayoutEventHandler(object sender, InitializeLayoutEventArgs e);
    public class InitializeRowEventArgs : EventArgs { public InitializeRowEventArgs(UltraGridRow row, bool reInitialize) { Row = row; ReInitialize = reInitialize; } public UltraGridRow Row { get; private set; } public bool ReInitialize { get; private set; } }
    public delegate void InitializeRowEventHandler(object sender, InitializeRowEventArgs e);
    public class CellEventArgs : EventArgs { public CellEventArgs(UltraGridCell cell) { Cell = cell; } public UltraGridCell Cell { get; private set; } }
    public delegate void CellEventHandler(object sender, CellEventArgs e);
    public class CancelableCellEventArgs : CancelEventArgs { public CancelableCellEventArgs(UltraGridCell cell) { Cell = cell; } public UltraGridCell Cell { get; private set; } }
    public delegate void CancelableCellEventHandler(object sender, CancelableCellEventArgs e);
    public class BeforeCellUpdateEventArgs : CancelEventArgs { public BeforeCellUpdateEventArgs(UltraGridCell cell, object newValue) { Cell = cell; NewValue = newValue; } public UltraGridCell Cell { get; private set; } public object NewValue { get; private set; } }
    public delegate void BeforeCellUpdateEventHandler(object sender, BeforeCellUpdateEventArgs e);
    public class RowEventArgs : EventArgs { public RowEventArgs(UltraGridRow row) { Row = row; } public UltraGridRow Row { get; private set; } }
    public delegate void RowEventHandler(object sender, RowEventArgs e);
    public class CancelableRowEventArgs : CancelEventArgs { public CancelableRowEventArgs(UltraGridRow row) { Row = row; } public UltraGridRow Row { get; private set; } }
    public delegate void CancelableRowEventHandler(object sender, CancelableRowEventArgs e);
    public class DoubleClickRowEventArgs : EventArgs { public DoubleClickRowEventArgs(UltraGridRow row, RowArea area) { Row = row; RowArea = area; } public UltraGridRow Row { get; private set; } public RowArea RowArea { get; private set; } }
    public delegate void DoubleClickRowEventHandler(object sender, DoubleClickRowEventArgs e);
    public enum RowArea { Cells = 0, RowSelector, Other }
    public class DoubleClickCellEventArgs : EventArgs { public DoubleClickCellEventArgs(UltraGridCell cell) { Cell = cell; } public UltraGridCell Cell { get; private set; } }
    public delegate void DoubleClickCellEventHandler(object sender, DoubleClickCellEventArgs e);
    public class ClickCellEventArgs : CellEventArgs { public ClickCellEventArgs(UltraGridCell cell) : base(cell) { } }
    public delegate void ClickCellEventHandler(object sender, ClickCellEventArgs e);
    public class AfterSelectChangeEventArgs : EventArgs { public AfterSelectChangeEventArgs(Type type) { Type = type; } public Type Type { get; private set; } }
    public delegate void AfterSelectChangeEventHandler(object sender, AfterSelectChangeEventArgs e);
    public class BeforeSelectChangeEventArgs : CancelEventArgs { public BeforeSelectChangeEventArgs(Type type, Selected newSelections) { Type = type; NewSelections = newSelections; } public Type Type { get; private set; } public Selected NewSelections { get; private set; } }
    public delegate void BeforeSelectChangeEventHandler(object sender, BeforeSelectChangeEventArgs e);
    public class BeforeRowsDeletedEventArgs : CancelEventArgs { public BeforeRowsDeletedEventArgs(UltraGridRow[] rows, bool displayPromptMsg) { Rows = rows; DisplayPromptMsg = displayPromptMsg; } public UltraGridRow[] Rows { get; private set; } public bool DisplayPromptMsg { get; set; } }
    public delegate void BeforeRowsDeletedEventHandler(object sender, BeforeRowsDeletedEventArgs e);
    public class BeforeExitEditModeEventArgs : CancelEventArgs { public BeforeExitEditModeEventArgs(bool forceExit, bool cancellingEditOperation) { ForceExit = forceExit; CancellingEditOperation = cancellingEditOperation; } public bool ForceExit { get; private set; } public bool CancellingEditOperation { get; private set; } }
    public delegate void BeforeExitEditModeEventHandler(object sender, BeforeExitEditModeEventArgs e);
    public class BeforeUltraGridPerformActionEventArgs : CancelEventArgs { public BeforeUltraGridPerformActionEventArgs(UltraGridAction action) { UltraGridAction = action; } public UltraGridAction UltraGridAction { get; private set; } }
    public delegate void BeforeUltraGridPerformActionEventHandler(object sender, BeforeUltraGridPerformActionEventArgs e);
    public class AfterUltraGridPerformActionEventArgs : EventArgs { public AfterUltraGridPerformActionEventArgs(UltraGridAction action) { UltraGridAction = action; } public UltraGridAction UltraGridAction { get; private set; } }
    public delegate void AfterUltraGridPerformActionEventHandler(object sender, AfterUltraGridPerformActionEventArgs e);
    public class CancelableAutoSizeEditEventArgs : CancelEventArgs { public CancelableAutoSizeEditEventArgs(UltraGridCell cell) { Cell = cell; } public UltraGridCell Cell { get; private set; } public int StartHeight { get; set; } public int StartWidth { get; set; } public int MaxHeight { get; set; } public int MaxWidth { get; set; } }
    public delegate void CancelableAutoSizeEditEventHandler(object sender, CancelableAutoSizeEditEventArgs e);
    public class BeforeCustomRowFilterDialogEventArgs : CancelEventArgs { public BeforeCustomRowFilterDialogEventArgs(UltraGridColumn column) { Column = column; } public UltraGridColumn Column { get; private set; } }
    public delegate void BeforeCustomRowFilterDialogEventHandler(object sender, BeforeCustomRowFilterDialogEventArgs e);
    public class SummaryValueChangedEventArgs : EventArgs { public SummaryValueChangedEventArgs(SummaryValue value) { SummaryValue = value; } public SummaryValue SummaryValue { get; private set; } }
    public delegate void SummaryValueChangedEventHandler(object sender, SummaryValueChangedEventArgs e);
    public class RowSelectedEventArgs : EventArgs { public RowSelectedEventArgs(UltraGridRow row) { Row = row; } public RowSelectedEventArgs(object sender, UltraGridRow row) { Row = row; } public UltraGridRow Row { get; private set; } }
    public delegate void RowSelectedEventHandler(object sender, RowSelectedEventArgs e);
    public class CancelablePrintPreviewEventArgs : CancelEventArgs { public UltraGridLayout PrintLayout { get; set; } public Infragistics.Win.UltraPrintDocument PrintDocument { get; set; } public LogicalPageLayoutInfo DefaultLogicalPageLayoutInfo { get; } = new LogicalPageLayoutInfo(); }
    /// <summary>Header and footer of printed pages.</summary>
    public class LogicalPageLayoutInfo
    {
        public string PageHeader { get; set; }
        public string PageFooter { get; set; }
        public Appearance PageHeaderAppearance { get; set; } = new Appearance();
        public Appearance PageFooterAppearance { get; set; } = new Appearance();
        public int PageHeaderHeight { get; set; }
        public int PageFooterHeight { get; set; }
        public bool FitWidthToPages { get; set; }
    }
    public delegate void InitializePrintPreviewEventHandler(object sender, CancelablePrintPreviewEventArgs e);
    public class CancelablePrintEventArgs : CancelEventArgs { public UltraGridLayout PrintLayout { get; set; } public Infragistics.Win.UltraPrintDocument PrintDocument { get; set; } public LogicalPageLayoutInfo DefaultLogicalPageLayoutInfo { get; } = new LogicalPageLayoutInfo(); }
    public delegate void InitializePrintEventHandler(object sender, CancelablePrintEventArgs e);
    public class BandEventArgs : EventArgs { public BandEventArgs(UltraGridBand band) { Band = band; } public UltraGridBand Band { get; private set; } }
    public delegate void BandEventHandler(object sender, BandEventArgs e);
    public class BeforeSortChangeEventArgs : CancelEventArgs { public BeforeSortChangeEventArgs(UltraGridBand band, SortedColumnsCollection sortedColumns) { Band = band; SortedColumns = sortedColumns; } public UltraGridBand Band { get; private set; } public SortedColumnsCollection SortedColumns { get; private set; } }
    public delegate void BeforeSortChangeEventHandler(object sender, BeforeSortChangeEventArgs e);
    public class CancelableRowsEventArgs : CancelEventArgs { }
    public class FilterRowEventArgs : EventArgs { public UltraGridRow Row { get; internal set; } public bool RowFilteredOut { get; set; } }
    public delegate void FilterRowEventHandler(object sender, FilterRowEventArgs e);
    public class AfterRowFilterChangedEventArgs : EventArgs { public UltraGridColumn Column { get; internal set; } }
    public delegate void AfterRowFilterChangedEventHandler(object sender, AfterRowFilterChangedEventArgs e);
    public class BeforeRowFilterChangedEventArgs : CancelEventArgs { public UltraGridColumn Column { get; internal set; } public ColumnFilter NewColumnFilter { get; internal set; } }
    public delegate void BeforeRowFilterChangedEventHandler(object sender, BeforeRowFilterChangedEventArgs e);
    public class ErrorEventArgs : EventArgs { public string ErrorText { get; set; } public bool Cancel { get; set; } }
    public delegate void ErrorEventHandler(object sender, ErrorEventArgs e);
    public class CellDataErrorEventArgs : EventArgs { public bool RaiseErrorEvent { get; set; } public bool RestoreOriginalValue { get; set; } public bool StayInEditMode { get; set; } public bool ForceExit { get; private set; } }
    public delegate void CellDataErrorEventHandler(object sender, CellDataErrorEventArgs e);
    public class BeforeRowInsertEventArgs : CancelEventArgs { public UltraGridBand Band { get; internal set; } public UltraGridRow ParentRow { get; internal set; } }
    public delegate void BeforeRowInsertEventHandler(object sender, BeforeRowInsertEventArgs e);
    public class BeforeEnterEditModeEventArgs : CancelEventArgs { }
    public class AfterRowActivateEventArgs : EventArgs { }
}

namespace Infragistics.Win
{
    /// <summary>The editor of a cell (032's PriceListUI asks whether it holds selectable text: a text box in edit mode).</summary>
    public class EmbeddableEditorBase
    {
        public EmbeddableEditorBase(bool supportsSelectableText) { SupportsSelectableText = supportsSelectableText; }
        public bool SupportsSelectableText { get; private set; }
        private readonly Infragistics.Win.UltraWinGrid.UltraGridColumn column;
        internal EmbeddableEditorBase(Infragistics.Win.UltraWinGrid.UltraGridColumn column) { this.column = column; SupportsSelectableText = true; }
        private Infragistics.Win.UltraWinGrid.UltraGridCell EditedCell
        {
            get
            {
                var grid = column == null || column.Band == null ? null : column.Band.layout.Grid;
                var cell = grid == null ? null : grid.ActiveCell;
                return cell != null && cell.Column == column && cell.IsInEditMode ? cell : null;
            }
        }
        /// <summary>Whether a cell of this editor's column is being edited.</summary>
        public bool IsInEditMode { get { return EditedCell != null; } }
        /// <summary>The length of the text in the edited cell's editing box (0 when none is edited).</summary>
        public int TextLength { get { var c = EditedCell; var ctl = c == null ? null : c.Row.Host.View.EditingControl; return ctl == null ? 0 : ctl.Text.Length; } }
    }
}
