// Stand-in for ComponentOne True DBGrid for WinForms (C1.Win.C1TrueDBGrid): styles, data columns, display
// columns, splits and event arguments. Data columns read and write the bound list's items; display settings are handed
// to the WinForms DataGridView that shows the grid.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1TrueDBGrid
{
    /// <summary>
    /// Models the grid's settings and data access. A Style resolves an unset Font through a chain:
    /// its own font, then its Parent's, then a DefaultFont delegate that display columns and splits
    /// point at their split's or grid's font, then Control.DefaultFont. ApplyTo copies only the
    /// colours, font, wrap flag and non-General alignment that are set into a
    /// DataGridViewCellStyle. A C1DataColumn holds no values: Value, Text, CellValue and CellText
    /// call into the owning grid, and give null or empty text until the column collection's Add,
    /// Insert or ResetTo sets Grid. Each Split creates one C1DisplayColumn per data column on first
    /// request in DisplayFor, so DisplayColumns follows the grid's Columns in order, while layout
    /// setters call back through OnColumnChanged or OnDisplayChanged and the event arguments report
    /// split 0 wherever they expose a split.
    /// </summary>
    public enum AlignHorzEnum { General = 0, Near, Center, Far, Justify }
    public enum AlignVertEnum { Top = 0, Center, Bottom }
    public enum RowSizingEnum { None = 0, AllRows, IndividualRows }
    public enum SizeModeEnum { Scalable = 0, Exact, NumberOfColumns }
    public enum CellTipEnum { NoCellTips = 0, Anchored, Floating }
    [Flags] public enum CellStyleFlag { None = 0, CurrentCell = 1, MarqueeRow = 2, UpdatedCell = 4, SelectedRow = 8, SelectedColumn = 16, AllCells = 31 }
    public enum RowSelectorEnum { AllRows = 0, SingleRow }
    public enum MarqueeEnum { DottedCellBorder = 0, SolidCellBorder, HighlightCell, HighlightRow, HighlightRowRaiseCell, NoMarquee, FloatingEditor, DottedRowBorder }
    public enum DataViewEnum { Normal = 0, Hierarchical, GroupBy, MultipleLines, Inverted, Form }
    public enum LineStyleEnum { None = 0, Single, Double, Raised, Inset }
    public enum PresentationEnum { Normal = 0, RadioButton, ComboBox, SortedComboBox, CheckBox }
    public enum ScrollBarStyleEnum { None = 0, Always, Automatic }
    public enum GradientModeEnum { None = 0, Horizontal, Vertical, ForwardDiagonal, BackwardDiagonal, Radial }
    public enum FilterBarStyleEnum { Default = 0 }
    public enum ButtonType { Default = 0 }
    public enum MultiSelectEnum { None = 0, Simple, Extended }

    /// <summary>Colours, font and alignment of cells, headings or footers.</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Style
    {
        public Style() { }
        public string Name { get; set; }
        public AlignHorzEnum HorizontalAlignment { get; set; }
        public AlignVertEnum VerticalAlignment { get; set; }
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Color ForeColor { get; set; }
        private Font font;
        internal Func<Font> DefaultFont;

        /// <summary>The style's font; when none is set, the parent's or the grid's.</summary>
        public Font Font { get { return font ?? (Parent != null ? Parent.Font : DefaultFont != null ? DefaultFont() : Control.DefaultFont); } set { font = value; } }
        public bool WrapText { get; set; }
        public StringTrimming Trimming { get; set; }
        public int Alpha { get; set; } = 255;
        public bool Locked { get; set; }
        public GradientModeEnum GradientMode { get; set; }
        public Image BackgroundImage { get; set; }
        public Image ForegroundImage { get; set; }
        public Padding Padding; // a field, so that a caller sets its sides in place (Style.Padding.Left = 3)
        public Style Parent { get; set; }
        public GridBorders Borders { get; } = new GridBorders();
        public void Reset() { HorizontalAlignment = AlignHorzEnum.General; VerticalAlignment = AlignVertEnum.Top; BackColor = ForeColor = Color.Empty; font = null; WrapText = false; }

        /// <summary>Puts the set values into a WinForms cell style.</summary>
        internal void ApplyTo(DataGridViewCellStyle s)
        {
            if (!BackColor.IsEmpty) s.BackColor = BackColor;
            if (!ForeColor.IsEmpty) s.ForeColor = ForeColor;
            if (font != null) s.Font = font;
            if (WrapText) s.WrapMode = DataGridViewTriState.True;
            var a = ToAlignment(HorizontalAlignment, VerticalAlignment);
            if (a != DataGridViewContentAlignment.NotSet) s.Alignment = a;
        }

        internal static DataGridViewContentAlignment ToAlignment(AlignHorzEnum h, AlignVertEnum v)
        {
            if (h == AlignHorzEnum.General) return DataGridViewContentAlignment.NotSet;
            int row = v == AlignVertEnum.Top ? 0 : v == AlignVertEnum.Bottom ? 2 : 1;
            int col = h == AlignHorzEnum.Far ? 2 : h == AlignHorzEnum.Center ? 1 : 0;
            var all = new[,] {
                { DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.TopRight },
                { DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight },
                { DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.BottomRight } };
            return all[row, col];
        }

        internal StringFormat ToStringFormat()
        {
            var f = new StringFormat();
            f.Alignment = HorizontalAlignment == AlignHorzEnum.Far ? StringAlignment.Far : HorizontalAlignment == AlignHorzEnum.Center ? StringAlignment.Center : StringAlignment.Near;
            f.LineAlignment = StringAlignment.Center;
            if (!WrapText) f.FormatFlags |= StringFormatFlags.NoWrap;
            return f;
        }
    }

    public class GridBorders
    {
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
        public Color Color { get; set; }
        public int BorderType { get; set; }
    }

    public class GridLines
    {
        public GridLines() { }
        public GridLines(LineStyleEnum style, Color color) { Style = style; Color = color; }
        public LineStyleEnum Style { get; set; }
        public Color Color { get; set; }
    }

    public class ValueItem
    {
        public ValueItem() { }
        public ValueItem(string value, object displayValue) { Value = value; DisplayValue = displayValue; }
        public object Value { get; set; }
        public object DisplayValue { get; set; }
    }

    public class ValueItemCollection : List<ValueItem> { }

    /// <summary>Translation of stored values into shown values.</summary>
    public class ValueItems
    {
        public ValueItemCollection Values { get; } = new ValueItemCollection();
        public bool Translate { get; set; }
        public bool Validate { get; set; }
        public bool CycleOnClick { get; set; }
        public PresentationEnum Presentation { get; set; }
        public int MaxComboItems { get; set; }
        public int DefaultItem { get; set; } = -1;
        public bool AnnotatePicture { get; set; }

        internal bool TryTranslate(object value, out object shown)
        {
            shown = null;
            if (!Translate || Values.Count == 0) return false;
            foreach (var v in Values)
                if (Equals(v.Value, value) || (v.Value != null && value != null && v.Value.ToString() == value.ToString())) { shown = v.DisplayValue; return true; }
            return false;
        }
    }

    /// <summary>A column of the data: a field of the bound items, or a column of the grid's own rows in unbound mode.</summary>
    public class C1DataColumn
    {
        private string caption = "", dataField = "", footerText = "";
        internal C1TrueDBGrid Grid;
        internal PropertyDescriptor Property;
        internal bool AutoCreated;

        public C1DataColumn() { }
        public C1DataColumn(string caption, Type dataType) { this.caption = caption ?? ""; DataTypeSet = dataType; }
        public C1DataColumn(string caption, string dataField, Type dataType) : this(caption, dataType) { this.dataField = dataField ?? ""; }

        internal Type DataTypeSet;
        public string Caption { get { return caption; } set { caption = value ?? ""; Changed(); } }
        public string DataField { get { return dataField; } set { dataField = value ?? ""; Changed(); } }
        public string FooterText { get { return footerText; } set { footerText = value ?? ""; if (Grid != null) Grid.InvalidateFooter(); } }
        public string NumberFormat { get; set; } = "";
        public string EditMask { get; set; }
        public string DefaultValue { get; set; }
        public string ButtonText { get; set; }
        public object Tag { get; set; }
        public int Level { get; set; }
        public int DataWidth { get; set; }
        public ValueItems ValueItems { get; } = new ValueItems();
        public Type DataType { get { return Property != null ? (Nullable.GetUnderlyingType(Property.PropertyType) ?? Property.PropertyType) : (DataTypeSet ?? typeof(string)); } set { DataTypeSet = value; } }
        public int Index { get { return Grid == null ? -1 : Grid.Columns.IndexOf(this); } }

        /// <summary>The value at the grid's current row.</summary>
        public object Value
        {
            get { return Grid == null ? null : CellValue(Grid.Row); }
            set { if (Grid != null) Grid.SetCellValue(Grid.Row, this, value); }
        }

        /// <summary>The shown text at the grid's current row.</summary>
        public string Text
        {
            get { return Grid == null ? "" : CellText(Grid.Row); }
            set { if (Grid != null) Grid.SetCellValue(Grid.Row, this, value); }
        }

        public object CellValue(int row) { return Grid == null ? null : Grid.GetCellValue(row, this); }
        public string CellText(int row) { return Grid == null ? "" : Grid.FormatCell(row, this, CellValue(row)); }

        private void Changed() { if (Grid != null) Grid.OnColumnChanged(this); }
        public override string ToString() { return caption; }
    }

    public class C1DataColumnCollection : IEnumerable
    {
        private readonly C1TrueDBGrid grid;
        private readonly List<C1DataColumn> list = new List<C1DataColumn>();
        internal C1DataColumnCollection(C1TrueDBGrid grid) { this.grid = grid; }
        public int Count { get { return list.Count; } }
        public C1DataColumn this[int index] { get { return list[index]; } }
        public C1DataColumn this[string name]
        {
            get
            {
                var c = Find(name);
                if (c == null) throw new ArgumentException("Column not found: " + name);
                return c;
            }
        }
        internal C1DataColumn Find(string name)
        {
            foreach (var c in list) if (string.Equals(c.Caption, name, StringComparison.OrdinalIgnoreCase)) return c;
            foreach (var c in list) if (string.Equals(c.DataField, name, StringComparison.OrdinalIgnoreCase)) return c;
            return null;
        }
        public int IndexOf(C1DataColumn c) { return list.IndexOf(c); }
        public int IndexOf(string name) { var c = Find(name); return c == null ? -1 : list.IndexOf(c); }
        public int Add(C1DataColumn c) { c.Grid = grid; list.Add(c); grid.OnColumnsChanged(); return list.Count - 1; }
        public void Insert(int index, C1DataColumn c) { c.Grid = grid; list.Insert(index, c); grid.OnColumnsChanged(); }
        public void Remove(C1DataColumn c) { list.Remove(c); grid.OnColumnsChanged(); }
        public void RemoveAt(int index) { list.RemoveAt(index); grid.OnColumnsChanged(); }
        public void Clear() { list.Clear(); grid.OnColumnsChanged(); }
        internal void ResetTo(List<C1DataColumn> cols) { list.Clear(); foreach (var c in cols) { c.Grid = grid; list.Add(c); } }
        internal List<C1DataColumn> Items { get { return list; } }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
    }

    /// <summary>How one split shows one data column.</summary>
    public class C1DisplayColumn
    {
        private int width = 100;
        private bool visible = true, locked, button;
        internal Split Split;

        internal C1DisplayColumn(Split split, C1DataColumn dataColumn)
        {
            Split = split; DataColumn = dataColumn;
            Func<Font> f = () => split != null && split.Grid != null ? split.Grid.Font : Control.DefaultFont;
            Style.DefaultFont = HeadingStyle.DefaultFont = FooterStyle.DefaultFont = EditorStyle.DefaultFont = InactiveStyle.DefaultFont = SelectedStyle.DefaultFont = f;
            if (split != null) { Style.DefaultFont = () => split.Style.Font; HeadingStyle.DefaultFont = () => split.HeadingStyle.Font; FooterStyle.DefaultFont = () => split.FooterStyle.Font; }
        }
        public C1DataColumn DataColumn { get; private set; }
        public string Name { get { return DataColumn.Caption; } }
        public int Width { get { return width; } set { width = value; Changed(); } }
        public bool Visible { get { return visible; } set { visible = value; Changed(); } }
        public bool Locked { get { return locked; } set { locked = value; Changed(); } }
        public bool Button { get { return button; } set { button = value; Changed(); } }
        public bool ButtonAlways { get; set; }
        public bool ButtonText { get; set; }
        public bool DropDownList { get; set; }
        public bool FetchStyle { get; set; }
        public bool OwnerDraw { get; set; }
        public bool AllowSizing { get; set; } = true;
        public bool AllowFocus { get; set; } = true;
        public bool Frozen { get; set; }
        public bool Merge { get; set; }
        public int MinWidth { get; set; }
        public bool HeaderDivider { get; set; } = true;
        public bool FooterDivider { get; set; } = true;
        public GridLines ColumnDivider { get; set; } = new GridLines();
        public Style Style { get; set; } = new Style();
        public Style HeadingStyle { get; set; } = new Style();
        public Style FooterStyle { get; set; } = new Style();
        public Style EditorStyle { get; set; } = new Style();
        public Style InactiveStyle { get; set; } = new Style();
        public Style SelectedStyle { get; set; } = new Style();

        /// <summary>Sizes the column to its widest shown text.</summary>
        public void AutoSize()
        {
            var g = Split == null ? null : Split.Grid;
            if (g == null) return;
            width = g.AutoSizeColumn(DataColumn, width);
            Changed();
        }

        private void Changed() { if (Split != null && Split.Grid != null) Split.Grid.OnDisplayChanged(); }
        public override string ToString() { return Name; }
    }

    public class C1DisplayColumnCollection : IEnumerable
    {
        private readonly Split split;
        internal C1DisplayColumnCollection(Split split) { this.split = split; }

        /// <summary>Display columns follow the grid's data columns.</summary>
        internal List<C1DisplayColumn> Items
        {
            get
            {
                var g = split.Grid;
                var l = new List<C1DisplayColumn>();
                if (g == null) return l;
                foreach (C1DataColumn c in g.Columns) l.Add(split.DisplayFor(c));
                return l;
            }
        }
        public int Count { get { return Items.Count; } }
        public C1DisplayColumn this[int index] { get { return Items[index]; } }
        public C1DisplayColumn this[string name] { get { return split.DisplayFor(split.Grid.Columns[name]); } }
        public C1DisplayColumn this[C1DataColumn column] { get { return split.DisplayFor(column); } }
        public int IndexOf(C1DisplayColumn c) { return Items.IndexOf(c); }
        public IEnumerator GetEnumerator() { return Items.GetEnumerator(); }
    }

    /// <summary>A split (a scrolling area of the grid). Split 0 drives what the grid shows.</summary>
    public class Split
    {
        private readonly Dictionary<C1DataColumn, C1DisplayColumn> display = new Dictionary<C1DataColumn, C1DisplayColumn>();
        private bool recordSelectors = true, extendRightColumn;
        internal C1TrueDBGrid Grid;

        internal Split(C1TrueDBGrid grid)
        {
            Grid = grid; DisplayColumns = new C1DisplayColumnCollection(this);
            Func<Font> f = () => Grid != null ? Grid.Font : Control.DefaultFont;
            foreach (var s in new[] { Style, HeadingStyle, FooterStyle, CaptionStyle, EvenRowStyle, OddRowStyle, SelectedStyle, HighLightRowStyle, InactiveStyle, EditorStyle }) s.DefaultFont = f;
        }

        internal C1DisplayColumn DisplayFor(C1DataColumn c)
        {
            C1DisplayColumn d;
            if (!display.TryGetValue(c, out d)) { d = new C1DisplayColumn(this, c); display[c] = d; }
            return d;
        }

        public C1DisplayColumnCollection DisplayColumns { get; private set; }
        public string Caption { get; set; }
        public string Name { get; set; }
        public bool RecordSelectors { get { return recordSelectors; } set { recordSelectors = value; Changed(); } }
        public bool ExtendRightColumn { get { return extendRightColumn; } set { extendRightColumn = value; Changed(); } }
        public bool AlternatingRowStyle { get; set; }
        public int ColumnCaptionHeight { get; set; }
        public int ColumnFooterHeight { get; set; }
        public Style Style { get; set; } = new Style();
        public Style HeadingStyle { get; set; } = new Style();
        public Style FooterStyle { get; set; } = new Style();
        public Style CaptionStyle { get; set; } = new Style();
        public Style EvenRowStyle { get; set; } = new Style();
        public Style OddRowStyle { get; set; } = new Style();
        public Style SelectedStyle { get; set; } = new Style();
        public Style HighLightRowStyle { get; set; } = new Style();
        public Style InactiveStyle { get; set; } = new Style();
        public Style EditorStyle { get; set; } = new Style();
        public MarqueeEnum MarqueeStyle { get; set; }
        public SizeModeEnum SizeMode { get; set; }
        public SizeModeEnum SplitSizeMode { get; set; }
        public float Size { get; set; }
        public int SplitSize { get; set; }
        public bool FilterBar { get; set; }
        public bool AllowColMove { get; set; }
        public bool AllowColSelect { get; set; }
        public bool AllowRowSelect { get; set; }
        public bool AllowRowSizing { get; set; }
        public bool AllowFocus { get; set; } = true;
        public bool Locked { get; set; }
        public GridScrollBar HScrollBar { get; } = new GridScrollBar(false);
        public GridScrollBar VScrollBar { get; } = new GridScrollBar(true);
        public bool FetchRowStyles { get; set; }
        public SplitRows Rows { get { return new SplitRows(Grid); } }
        private void Changed() { if (Grid != null) Grid.OnDisplayChanged(); }
    }

    /// <summary>Scroll bar of a grid or split.</summary>
    public class GridScrollBar
    {
        private readonly bool vertical;
        internal GridScrollBar(bool vertical) { this.vertical = vertical; }
        public bool Visible { get; set; } = true;
        public ScrollBarStyleEnum Style { get; set; } = ScrollBarStyleEnum.Automatic;
        public int Width { get { return vertical ? SystemInformation.VerticalScrollBarWidth : 0; } set { } }
        public int Height { get { return vertical ? 0 : SystemInformation.HorizontalScrollBarHeight; } set { } }
    }

    /// <summary>The rows a split shows; clearing it leaves the grid empty.</summary>
    public class SplitRows
    {
        private readonly C1TrueDBGrid grid;
        internal SplitRows(C1TrueDBGrid grid) { this.grid = grid; }
        public int Count { get { return grid == null ? 0 : grid.RowCount; } }
        public void Clear() { if (grid != null) grid.ClearShownRows(); }
    }

    public class SplitCollection : IEnumerable
    {
        private readonly C1TrueDBGrid grid;
        private readonly List<Split> list = new List<Split>();
        internal SplitCollection(C1TrueDBGrid grid) { this.grid = grid; list.Add(new Split(grid)); }
        public int Count { get { return list.Count; } }
        public int ColCount { get { return list.Count; } }
        public int RowCount { get { return 1; } }
        public int IndexOf(Split split) { return list.IndexOf(split); }
        internal void Insert(int index, Split split) { list.Insert(Math.Max(0, Math.Min(index, list.Count)), split); }
        internal void RemoveAt(int index) { if (list.Count > 1 && index >= 0 && index < list.Count) list.RemoveAt(index); }
        internal List<Split> Items { get { return list; } }

        /// <summary>Split by index; splits past the first keep their settings but the grid shows split 0.</summary>
        public Split this[int index] { get { while (list.Count <= index) list.Add(new Split(grid)); return list[index]; } }
        public Split this[int row, int col] { get { return this[col]; } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public class PrintInfo
    {
        public enum WrapTextEnum { NoWrap = 0, Wrap, LikeColumn }
        public System.Drawing.Printing.PageSettings PageSettings { get; set; }
        public string PageHeader { get; set; }
        public string PageFooter { get; set; }
        public Style PageHeaderStyle { get; set; } = new Style();
        public Style PageFooterStyle { get; set; } = new Style();
        public bool RepeatColumnHeaders { get; set; }
        public bool RepeatColumnFooters { get; set; }
        public bool RepeatGridHeader { get; set; }
        public bool ShowOptionsDialog { get; set; }
        public bool PrintHorizontalSplits { get; set; }
        public bool VarRowHeight { get; set; }
        public WrapTextEnum WrapText { get; set; }
        public int MaxRowHeight { get; set; }
        public bool UseGridColors { get; set; }
        public string PreviewCaption { get; set; }
        public bool PrintEmptyGrid { get; set; }
        public bool RepeatSplitHeaders { get; set; }
        internal C1TrueDBGrid Grid;
        public void PrintPreview() { if (Grid != null) Grid.ShowPrintPreview(); }
        public void PrintData() { if (Grid != null) Grid.PrintNow(); }
    }

    public class PreviewInfo
    {
        public Point Location { get; set; }
        public Size Size { get; set; }
        public double ZoomFactor { get; set; } = 100;
        public string Caption { get; set; }
    }

    // Event arguments.
    public class CancelEventArgs : EventArgs { public bool Cancel { get; set; } }
    public delegate void CancelEventHandler(object sender, CancelEventArgs e);
    public class ColEventArgs : EventArgs
    {
        public ColEventArgs(int colIndex, C1DataColumn column) { ColIndex = colIndex; Column = column == null ? null : column.Grid == null ? null : column.Grid.Splits[0].DisplayColumns[column]; DataColumn = column; }
        public int ColIndex { get; private set; }
        public C1DisplayColumn Column { get; private set; }
        public C1DataColumn DataColumn { get; private set; }
    }
    public delegate void ColEventHandler(object sender, ColEventArgs e);
    public class BeforeColUpdateEventArgs : ColEventArgs { public BeforeColUpdateEventArgs(int colIndex, C1DataColumn column, object oldValue) : base(colIndex, column) { OldValue = oldValue; } public object OldValue { get; private set; } public bool Cancel { get; set; } }
    public delegate void BeforeColUpdateEventHandler(object sender, BeforeColUpdateEventArgs e);
    public class BeforeColEditEventArgs : ColEventArgs { public BeforeColEditEventArgs(int colIndex, C1DataColumn column) : base(colIndex, column) { } public bool Cancel { get; set; } public char KeyChar { get; set; } }
    public delegate void BeforeColEditEventHandler(object sender, BeforeColEditEventArgs e);
    public class RowColChangeEventArgs : EventArgs { public RowColChangeEventArgs(int lastRow, int lastCol) { LastRow = lastRow; LastCol = lastCol; } public int LastRow { get; private set; } public int LastCol { get; private set; } }
    public delegate void RowColChangeEventHandler(object sender, RowColChangeEventArgs e);
    public class FetchRowStyleEventArgs : EventArgs { public FetchRowStyleEventArgs(int row, Style style) { Row = row; CellStyle = style; } public int Row { get; private set; } public Style CellStyle { get; private set; } public int SplitIndex { get { return 0; } } }
    public delegate void FetchRowStyleEventHandler(object sender, FetchRowStyleEventArgs e);
    public class FetchCellStyleEventArgs : EventArgs
    {
        public FetchCellStyleEventArgs(CellStyleFlag condition, int row, int col, C1DisplayColumn column, Style style) { Condition = condition; Row = row; Col = col; Column = column; CellStyle = style; }
        public CellStyleFlag Condition { get; private set; }
        public int Row { get; private set; }
        public int Col { get; private set; }
        public C1DisplayColumn Column { get; private set; }
        public Style CellStyle { get; private set; }
        public int Split { get { return 0; } }
    }
    public delegate void FetchCellStyleEventHandler(object sender, FetchCellStyleEventArgs e);
    public class FormatTextEventArgs : EventArgs
    {
        public FormatTextEventArgs(int row, int colIndex, C1DataColumn column, string value) { Row = row; ColIndex = colIndex; Column = column; Value = value; }
        public int Row { get; private set; }
        public int ColIndex { get; private set; }
        public C1DataColumn Column { get; private set; }
        public string Value { get; set; }
    }
    public delegate void FormatTextEventHandler(object sender, FormatTextEventArgs e);
    public class OwnerDrawCellEventArgs : EventArgs
    {
        public OwnerDrawCellEventArgs(int row, int col, C1DisplayColumn column, Graphics g, Rectangle rect, Style style, string text) { Row = row; Col = col; Column = column; Graphics = g; CellRect = rect; Style = style; Text = text; }
        public int Row { get; private set; }
        public int Col { get; private set; }
        public C1DisplayColumn Column { get; private set; }
        public Graphics Graphics { get; private set; }
        public Rectangle CellRect { get; private set; }
        public Style Style { get; private set; }
        public string Text { get; set; }
        public bool Handled { get; set; }
        public int Split { get { return 0; } }
    }
    public delegate void OwnerDrawCellEventHandler(object sender, OwnerDrawCellEventArgs e);
    public class FetchCellTipsEventArgs : EventArgs
    {
        public FetchCellTipsEventArgs(int row, int colIndex, C1DisplayColumn column) { Row = row; ColIndex = colIndex; Column = column; }
        public int Row { get; private set; }
        public int ColIndex { get; private set; }
        public C1DisplayColumn Column { get; private set; }
        public string CellTip { get; set; }
        public bool TipStyle { get; set; }
        public int SplitIndex { get { return 0; } }
    }
    public delegate void FetchCellTipsEventHandler(object sender, FetchCellTipsEventArgs e);
}
