// Stand-in for Infragistics.Win.UltraWinGrid (Infragistics NetAdvantage WinForms grid): layout, bands, columns,
// overrides. Settings that carry data or behaviour are handed to the WinForms DataGridView that shows the grid;
// the rest are plain properties.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>
    /// Imitates the layout side of the UltraWinGrid grid. A layout owns bands, each band owns its
    /// columns, sorted columns, summaries and filters, and both layouts and bands carry override
    /// settings. Setters that matter to display call OnColumnChanged or ApplyRowVisibility on the
    /// shared IGridHost and its owner, and the host's DataGridView and model carry out the change.
    /// Sorting is pushed into the bound list through IBindingListView or IBindingList, filter
    /// conditions are checked row by row, and summaries are recomputed each time they are read. A
    /// layout built without a host keeps its settings but changes nothing on screen.
    /// </summary>
    public enum AutoFitStyle { None = 0, ResizeAllColumns, ExtendLastColumn }
    public enum ViewStyle { MultiBand = 0, SingleBand }
    public enum ViewStyleBand { Vertical = 0, Horizontal, OutlookGroupBy, Card }
    public enum ScrollStyle { Default = 0, Deferred, Immediate }
    public enum ScrollBounds { ScrollToLastItem = 0, ScrollToFill }
    public enum TabNavigation { NextCell = 0, NextControl, NextControlOnLastCell }
    public enum SelectType { Default = 0, None, Single, Extended, SingleAutoDrag, ExtendedAutoDrag }
    public enum HeaderClickAction { Default = 0, Select, SortSingle, SortMulti, ExternalSortSingle, ExternalSortMulti }
    public enum CellClickAction { Default = 0, Edit, RowSelect, CellSelect, EditAndSelectText, ActivateOnly }
    public enum ColumnStyle { Default = 0, Edit, EditButton, CheckBox, TriStateCheckBox, DropDown, DropDownList, DropDownValidate, Button, DropDownCalendar, Date, DateWithoutDropDown, DateWithSpin, DateTime, DateTimeWithoutDropDown, DateTimeWithSpin, Time, TimeWithSpin, Color, Currency, CurrencyNonNegative, Double, DoubleNonNegative, Integer, IntegerNonNegative, Font, Image, URL, FormattedText, DateTimeCalendarCombo, Description, CellType }
    public enum Activation { AllowEdit = 0, ActivateOnly, NoEdit, Disabled }
    public enum AllowAddNew { Default = 0, No, Yes, TemplateOnTop, TemplateOnBottom, TemplateOnTopWithTabRepeat, FixedAddRowOnTop, FixedAddRowOnBottom }
    public enum AllowColSizing { Default = 0, None, Free, Synchronized }
    public enum AllowColMoving { Default = 0, NotAllowed, WithinBand, WithinGroup }
    public enum AllowColSwapping { Default = 0, NotAllowed, WithinBand, WithinGroup }
    public enum AllowGroupBy { Default = 0, Yes, No }
    public enum RowSelectorHeaderStyle { Default = 0, None, SeparateElement, ExtendFirstColumn, ColumnChooserButton }
    public enum RowSizing { Default = 0, Fixed, Free, Sychronized, AutoFixed, AutoFree }
    public enum ColumnAutoSizeMode { Default = 0, None, VisibleRows, AllRowsInBand, SiblingRowsOnly }
    public enum AddNewBoxStyle { Full = 0, Compact }
    public enum SummaryType { Sum = 0, Average, Minimum, Maximum, Count, Formula, Custom, External }
    public enum SummaryPosition { Default = 0, Left, Center, Right, UseSummaryPositionColumn }
    [Flags] public enum SummaryDisplayAreas { Default = 0, None = 1, Top = 2, TopFixed = 4, Bottom = 8, BottomFixed = 16, InGroupByRows = 32, GroupByRowsFooter = 64, HideDataRowFooters = 128, RootRowsFootersOnly = 256 }
    public enum GroupBySummaryDisplayStyle { Default = 0, Text, SummaryCells, SummaryCellsAlwaysBelowDescription }
    public enum FilterComparisionOperator { Equals = 0, NotEquals, LessThan, LessThanOrEqualTo, GreaterThan, GreaterThanOrEqualTo, Like, NotLike, Match, DoesNotMatch, StartsWith, DoesNotStartWith, EndsWith, DoesNotEndWith, Contains, DoesNotContain, Custom }
    public enum FilterLogicalOperator { And = 0, Or }
    public enum FilterUIType { Default = 0, HeaderIcons, FilterRow }
    public enum FilterClearButtonLocation { Default = 0, Row, RowAndCell, Cell, Hidden }
    public enum RowFilterAction { Default = 0, HideFilteredOutRows, DisableFilteredOutRows, AppearancesOnly }
    public enum FixedHeaderIndicator { Default = 0, Button, None, InSwapDropDown }
    public enum SortIndicator { Default = 0, None, Ascending, Descending, Disabled }
    public enum HeaderPlacement { Default = 0, RepeatForEachIsland, OncePerRowIsland, OncePerGroupedRowIsland, FixedOnTop }
    public enum UltraComboStyle { DropDown = 0, DropDownList }
    public enum ButtonDisplayStyle { Always = 0, OnMouseEnter, OnMouseHover, OnCellActivate, OnRowActivate, OnFocus, Never }
    public enum GroupByRowInitialExpansionState { Default = 0, Expanded, Collapsed }
    public enum GroupByRowExpansionStyle { Default = 0, Disabled, DoubleClick, ExpansionIndicator, ExpansionIndicatorAndDoubleClick }
    public enum AllowRowFiltering { Default = 0 }
    public enum ShowExpansionIndicator { Default = 0, Always, Never, CheckOnExpand, CheckOnDisplay }
    public enum UltraGridAction
    {
        ActivateCell, ActivateCellByNumber, CloseDropdown, CommitRow, EnterEditMode, ExitEditMode, FirstPage, LastRowInGrid,
        PrevRow, NextRow, ToggleCellSel, ToggleDropdown, ToggleEditMode, NextCell, PrevCell, FirstRowInGrid, DeleteRows,
        NextCellByTab, PrevCellByTab, EnterEditModeAndDropdown, UndoCell, UndoRow, AboveCell, BelowCell, FirstRowInBand, LastRowInBand
    }
    public enum CellDisplayStyle { Default = 0, FullEditorDisplay, FormattedText, PlainText }
    public enum AllowMultiCellOperation { None = 0 }
    public enum RowLayoutStyle { None = 0, ColumnLayout, GroupLayout }
    public enum ClipboardCellDelimiter { Default = 0 }
    public enum InvalidValueBehavior { Default = 0, RetainValueAndFocus, RevertValue, RevertValueAndRetainFocus }
    public enum ColumnChooserStyle { Default = 0 }
    public enum SortComparisonType { Default = 0, CaseSensitive, CaseInsensitive }

    /// <summary>Settings that a band or the whole layout passes down to its rows, cells and headers.</summary>
    public class UltraGridOverride
    {
        internal IGridHost Host;
        private DefaultableBoolean allowUpdate, allowDelete;
        private AllowAddNew allowAddNew;
        private CellClickAction cellClickAction;
        private SelectType selectTypeRow;
        private DefaultableBoolean rowSelectors;
        private HeaderClickAction headerClickAction;
        private AllowColSizing allowColSizing;

        public UltraGridOverride() { }
        internal UltraGridOverride(IGridHost host) { Host = host; }

        private void Changed() { if (Host != null) Host.OnColumnChanged(null); }

        public DefaultableBoolean AllowUpdate { get { return allowUpdate; } set { allowUpdate = value; Changed(); } }
        public DefaultableBoolean AllowDelete { get { return allowDelete; } set { allowDelete = value; Changed(); } }
        public AllowAddNew AllowAddNew { get { return allowAddNew; } set { allowAddNew = value; Changed(); } }
        public CellClickAction CellClickAction { get { return cellClickAction; } set { cellClickAction = value; Changed(); } }
        public SelectType SelectTypeRow { get { return selectTypeRow; } set { selectTypeRow = value; Changed(); } }
        public SelectType SelectTypeCell { get; set; }
        public SelectType SelectTypeCol { get; set; }
        public SelectType SelectTypeGroupByRow { get; set; }
        public DefaultableBoolean RowSelectors { get { return rowSelectors; } set { rowSelectors = value; Changed(); } }
        public HeaderClickAction HeaderClickAction { get { return headerClickAction; } set { headerClickAction = value; Changed(); } }
        public AllowColSizing AllowColSizing { get { return allowColSizing; } set { allowColSizing = value; Changed(); } }
        public AllowColMoving AllowColMoving { get; set; }
        public AllowColSwapping AllowColSwapping { get; set; }
        public DefaultableBoolean AllowGroupBy { get; set; }
        public DefaultableBoolean AllowRowFiltering { get; set; }
        public DefaultableBoolean AllowRowSummaries { get; set; }
        public DefaultableBoolean AllowMultiCellOperations { get; set; }
        public UIElementBorderStyle BorderStyleRow { get; set; }
        public UIElementBorderStyle BorderStyleCell { get; set; }
        public UIElementBorderStyle BorderStyleHeader { get; set; }
        public UIElementBorderStyle BorderStyleRowSelector { get; set; }
        public UIElementBorderStyle BorderStyleSummaryFooter { get; set; }
        public UIElementBorderStyle BorderStyleSummaryValue { get; set; }
        public int CellPadding { get; set; }
        public int CellSpacing { get; set; }
        public int DefaultRowHeight { get; set; }
        public int DefaultColWidth { get; set; }
        public int MinRowHeight { get; set; }
        public int RowSpacingBefore { get; set; }
        public int RowSpacingAfter { get; set; }
        public int RowSelectorWidth { get; set; }
        public DefaultableBoolean CellMultiLine { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public RowSizing RowSizing { get; set; }
        public ColumnAutoSizeMode ColumnAutoSizeMode { get; set; }
        public FilterUIType FilterUIType { get; set; }
        public FilterClearButtonLocation FilterClearButtonLocation { get; set; }
        public RowFilterAction RowFilterAction { get; set; }
        public FixedHeaderIndicator FixedHeaderIndicator { get; set; }
        public SummaryDisplayAreas SummaryDisplayArea { get; set; }
        public GroupBySummaryDisplayStyle GroupBySummaryDisplayStyle { get; set; }
        public RowSelectorHeaderStyle RowSelectorHeaderStyle { get; set; }
        public ShowExpansionIndicator ExpansionIndicator { get; set; }
        public HeaderPlacement HeaderPlacement { get; set; }
        public InvalidValueBehavior InvalidValueBehavior { get; set; }
        public ButtonDisplayStyle ButtonStyle { get; set; }
        public DefaultableBoolean WrapHeaderText { get; set; }
        public int MaxSelectedRows { get; set; }
        public string NullText { get; set; }
        public Appearance ActiveCellAppearance { get; set; } = new Appearance();
        public Appearance ActiveRowAppearance { get; set; } = new Appearance();
        public Appearance ActiveRowCellAppearance { get; set; } = new Appearance();
        public Appearance CardAreaAppearance { get; set; } = new Appearance();
        public Appearance CardCaptionAppearance { get; set; } = new Appearance();
        public GroupByRowInitialExpansionState GroupByRowInitialExpansionState { get; set; }
        public GroupByRowExpansionStyle GroupByRowExpansionStyle { get; set; }
        public Appearance CellAppearance { get; set; } = new Appearance();
        public Appearance CellButtonAppearance { get; set; } = new Appearance();
        public Appearance EditCellAppearance { get; set; } = new Appearance();
        public Appearance FilterCellAppearance { get; set; } = new Appearance();
        public Appearance FilterCellAppearanceActive { get; set; } = new Appearance();
        public Appearance FilterRowAppearance { get; set; } = new Appearance();
        public Appearance FilterRowAppearanceActive { get; set; } = new Appearance();
        public Appearance FilteredInCellAppearance { get; set; } = new Appearance();
        public Appearance FilteredOutCellAppearance { get; set; } = new Appearance();
        public Appearance FilteredInRowAppearance { get; set; } = new Appearance();
        public Appearance FilteredOutRowAppearance { get; set; } = new Appearance();
        public Appearance FixedHeaderAppearance { get; set; } = new Appearance();
        public Appearance GroupByColumnHeaderAppearance { get; set; } = new Appearance();
        public Appearance GroupByRowAppearance { get; set; } = new Appearance();
        public Appearance HeaderAppearance { get; set; } = new Appearance();
        public Appearance HotTrackCellAppearance { get; set; } = new Appearance();
        public Appearance HotTrackRowAppearance { get; set; } = new Appearance();
        public Appearance RowAlternateAppearance { get; set; } = new Appearance();
        public Appearance RowAppearance { get; set; } = new Appearance();
        public Appearance RowSelectorAppearance { get; set; } = new Appearance();
        public Appearance SelectedCellAppearance { get; set; } = new Appearance();
        public Appearance SelectedRowAppearance { get; set; } = new Appearance();
        public Appearance SummaryFooterAppearance { get; set; } = new Appearance();
        public Appearance SummaryValueAppearance { get; set; } = new Appearance();
        public Appearance SummaryFooterCaptionAppearance { get; set; } = new Appearance();
        public Appearance TemplateAddRowAppearance { get; set; } = new Appearance();
        public Appearance AddRowAppearance { get; set; } = new Appearance();
        public Appearance RowPreviewAppearance { get; set; } = new Appearance();
        public Appearance ActiveCellRowSelectorAppearance { get; set; } = new Appearance();
        public Appearance ActiveRowCellAppearanceHot { get; set; } = new Appearance();
        /// <summary>
        /// Reset leaves every setting as it is here, whereas the library's Reset returns the
        /// override's properties to their defaults.
        /// </summary>
        public void Reset() { }
    }

    public class GroupByBox
    {
        public bool Hidden { get; set; } = true;
        public string Prompt { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public UIElementBorderStyle ButtonBorderStyle { get; set; }
        public DefaultableBoolean ShowBandLabels { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance BandLabelAppearance { get; set; } = new Appearance();
        public Appearance PromptAppearance { get; set; } = new Appearance();
        public Appearance ButtonAppearance { get; set; } = new Appearance();
        public HeaderStyle Style { get; set; }
    }

    public class AddNewBox
    {
        public bool Hidden { get; set; } = true;
        public string Prompt { get; set; }
        public AddNewBoxStyle Style { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public UIElementBorderStyle ButtonBorderStyle { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance ButtonAppearance { get; set; } = new Appearance();
        public Appearance PromptAppearance { get; set; } = new Appearance();
        public ButtonStyle ButtonStyle { get; set; }
    }

    public class RowScrollRegion
    {
        internal IGridHost Host;
        public int Height { get; set; }
        public int ScrollPosition { get; set; }
        public void ScrollRowIntoView(UltraGridRow row)
        {
            var v = Host == null ? null : Host.View;
            if (v != null && row != null && row.Index >= 0 && row.Index < v.Rows.Count)
                try { v.FirstDisplayedScrollingRowIndex = row.Index; } catch (InvalidOperationException) { }
        }
        /// <summary>
        /// Does nothing here, while the library moves the region by the given action. Only
        /// ScrollRowIntoView and the FirstRow setter move the view.
        /// </summary>
        public void Scroll(RowScrollAction action) { }
        public UltraGridRow FirstRow
        {
            get { var v = Host == null ? null : Host.View; return v == null || v.FirstDisplayedScrollingRowIndex < 0 ? null : Host.Model.GetRowAt(v.FirstDisplayedScrollingRowIndex); }
            set { ScrollRowIntoView(value); }
        }
        public VisibleRowsCollection VisibleRows
        {
            get
            {
                var l = new VisibleRowsCollection();
                var v = Host == null ? null : Host.View;
                if (v != null && v.FirstDisplayedScrollingRowIndex >= 0)
                {
                    int n = v.DisplayedRowCount(true);
                    for (int i = v.FirstDisplayedScrollingRowIndex; i < v.Rows.Count && l.Count < n; i++)
                        if (v.Rows[i].Visible) l.Add(new VisibleRow(Host.Model.GetRowAt(i)));
                }
                return l;
            }
        }
    }
    public enum RowScrollAction { LineUp = 0, LineDown, PageUp, PageDown, Top, Bottom }
    public class VisibleRow { internal VisibleRow(UltraGridRow r) { Row = r; } public UltraGridRow Row { get; private set; } }
    public class VisibleRowsCollection : List<VisibleRow> { }

    public class RowScrollRegionsCollection : IEnumerable
    {
        private readonly List<RowScrollRegion> list = new List<RowScrollRegion>();
        /// <summary>
        /// Holds exactly one region, tied to the host. MaxRowScrollRegions is never consulted,
        /// while the library adds regions when the grid is split.
        /// </summary>
        internal RowScrollRegionsCollection(IGridHost host) { list.Add(new RowScrollRegion { Host = host }); }
        public RowScrollRegion this[int index] { get { return list[index]; } }
        public int Count { get { return list.Count; } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public class ColScrollRegion
    {
        public int Width { get; set; }
        public int Position { get; set; }
        /// <summary>
        /// Both overloads do nothing here, whereas the library scrolls the region so that the
        /// column shows.
        /// </summary>
        public void ScrollColIntoView(UltraGridColumn column) { }
        public void ScrollColIntoView(UltraGridColumn column, bool leftAlign) { }
    }

    public class ColScrollRegionsCollection : IEnumerable
    {
        private readonly List<ColScrollRegion> list = new List<ColScrollRegion> { new ColScrollRegion() };
        public ColScrollRegion this[int index] { get { return list[index]; } }
        public int Count { get { return list.Count; } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    /// <summary>The whole display layout of a grid: bands, overrides and grid-wide settings.</summary>
    public class UltraGridLayout
    {
        internal readonly IGridHost Host;
        private readonly BandsCollection bands;
        private AutoFitStyle autoFitStyle;
        private ViewStyleBand viewStyleBand;

        public UltraGridLayout() : this(null) { }
        internal UltraGridLayout(IGridHost host)
        {
            Host = host;
            bands = new BandsCollection(this);
            Override = new UltraGridOverride(host);
            RowScrollRegions = new RowScrollRegionsCollection(host);
        }

        public BandsCollection Bands { get { return bands; } }
        public UltraGridOverride Override { get; private set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance CaptionAppearance { get; set; } = new Appearance();
        public AppearancesCollection Appearances { get; } = new AppearancesCollection();
        public ValueListsCollection ValueLists { get; } = new ValueListsCollection();
        public GroupByBox GroupByBox { get; } = new GroupByBox();
        public AddNewBox AddNewBox { get; } = new AddNewBox();
        public RowScrollRegionsCollection RowScrollRegions { get; private set; }
        public ColScrollRegionsCollection ColScrollRegions { get; } = new ColScrollRegionsCollection();
        public AutoFitStyle AutoFitStyle { get { return autoFitStyle; } set { autoFitStyle = value; if (Host != null) Host.OnColumnChanged(null); } }
        public bool AutoFitColumns { get { return autoFitStyle == AutoFitStyle.ResizeAllColumns; } set { AutoFitStyle = value ? AutoFitStyle.ResizeAllColumns : AutoFitStyle.None; } }
        public ViewStyle ViewStyle { get; set; }
        public ViewStyleBand ViewStyleBand { get { return viewStyleBand; } set { viewStyleBand = value; if (value == ViewStyleBand.OutlookGroupBy) GroupByBox.Hidden = false; } }
        public ScrollStyle ScrollStyle { get; set; }
        public ScrollBounds ScrollBounds { get; set; }
        public TabNavigation TabNavigation { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public UIElementBorderStyle BorderStyleCaption { get; set; }
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public int InterBandSpacing { get; set; }
        public bool CaptionVisibleBool { get { return CaptionVisible == DefaultableBoolean.True; } }
        public DefaultableBoolean CaptionVisible { get; set; }
        public bool UseFixedHeaders { get; set; }
        public DefaultableBoolean ColumnChooserEnabled { get; set; }
        public object EmptyRowSettings { get; } = new object();
        public Infragistics.Win.UltraWinScrollBar.ScrollBarLook ScrollBarLook { get; set; } = new Infragistics.Win.UltraWinScrollBar.ScrollBarLook();
        public object PatternLayout { get; set; }
        public Color RowConnectorColor { get; set; }
        public int RowConnectorStyle { get; set; }
        public string Key { get; set; }
        public LoadStyle LoadStyle { get; set; }
        public DefaultableBoolean NewBandLoadStyle { get; set; }

        /// <summary>The grid this layout belongs to.</summary>
        public UltraGridBase Grid { get { return Host == null ? null : Host.Owner; } }

        /// <summary>The grid's rows (band 0).</summary>
        public RowsCollection Rows { get { return new RowsCollection(Host, Bands[0]); } }

        /// <summary>The control's element, used to find what is under the mouse.</summary>
        public UltraGridUIElement UIElement
        {
            get
            {
                var g = Host == null ? null : Host.Owner;
                if (g == null) return new UltraGridUIElement(null);
                if (g.MainElement == null) g.MainElement = new UltraGridUIElement(g);
                return g.MainElement;
            }
        }

        /// <summary>
        /// Reset, Save, Load, SaveAsXml, LoadFromXml and both CopyFrom overloads have empty bodies
        /// here. Nothing is written to or read from a stream or file, and nothing is copied from
        /// the source, whereas the library persists, restores and copies layout properties.
        /// </summary>
        public void Reset() { }
        /// <summary>
        /// Both arguments are ignored and every column of the view is auto-sized by the
        /// DataGridView. The library limits the measuring to visible rows or to the band's rows as
        /// asked.
        /// </summary>
        public void PerformAutoResizeColumns(bool visibleRowsOnly, PerformAutoSizeType type) { if (Host != null && Host.View != null) Host.View.AutoResizeColumns(); }
        public void Save(System.IO.Stream stream) { }
        public void Save(string fileName) { }
        public void Load(System.IO.Stream stream) { }
        public void Load(string fileName) { }
        public void Load(System.IO.Stream stream, PropertyCategories categories) { }
        public void Save(System.IO.Stream stream, PropertyCategories categories) { }
        public void SaveAsXml(System.IO.Stream stream) { }
        public void LoadFromXml(System.IO.Stream stream) { }
        public void ClearGroupByColumns() { foreach (UltraGridBand b in Bands) b.SortedColumns.Clear(); }
        public void CopyFrom(UltraGridLayout source) { }
        public void CopyFrom(UltraGridLayout source, PropertyCategories categories) { }
    }

    public enum LoadStyle { PreloadRows = 0, LoadOnDemand }
    public enum PerformAutoSizeType { None = 0, VisibleRows, AllRowsInBand }
    [Flags] public enum PropertyCategories { All = -1, Bands = 1, General = 2, AppearanceCollection = 4, ValueLists = 8, SortedColumns = 16, ColumnFilters = 32, Groups = 64, Summaries = 128, ColScrollRegions = 256, RowScrollRegions = 512, UnboundColumns = 1024 }

    public class BandsCollection : IEnumerable
    {
        private readonly UltraGridLayout layout;
        private readonly List<UltraGridBand> list = new List<UltraGridBand>();
        internal BandsCollection(UltraGridLayout layout) { this.layout = layout; list.Add(new UltraGridBand(layout, 0)); }
        public int Count { get { return list.Count; } }

        /// <summary>Band by index; a band past the last one (a child list the stand-in does not show) is made empty.</summary>
        public UltraGridBand this[int index]
        {
            get
            {
                while (list.Count <= index) list.Add(new UltraGridBand(layout, list.Count));
                return list[index];
            }
        }
        public UltraGridBand this[string key] { get { foreach (var b in list) if (string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)) return b; throw new ArgumentException("Key not found: " + key); } }
        public bool Exists(string key) { return list.Exists(b => string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public UltraGridBand[] All { get { return list.ToArray(); } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    /// <summary>One level of rows; band 0 is the bound list itself.</summary>
    public class UltraGridBand : Infragistics.Shared.KeyedSubObjectBase
    {
        internal readonly UltraGridLayout layout;
        private bool hidden, colHeadersVisible = true;

        internal UltraGridBand(UltraGridLayout layout, int index)
        {
            this.layout = layout;
            Index = index;
            Columns = new ColumnsCollection(this);
            Override = new UltraGridOverride(layout.Host);
            SortedColumns = new SortedColumnsCollection(this);
            Summaries = new SummarySettingsCollection(this);
            ColumnFilters = new ColumnFiltersCollection { Band = this };
        }

        internal IGridHost Host { get { return layout.Host; } }
        public int Index { get; private set; }
        public UltraGridLayout Layout { get { return layout; } }
        public ColumnsCollection Columns { get; private set; }
        public UltraGridOverride Override { get; private set; }
        public SortedColumnsCollection SortedColumns { get; private set; }
        public SummarySettingsCollection Summaries { get; private set; }
        public ColumnFiltersCollection ColumnFilters { get; private set; }
        /// <summary>
        /// Hiding band 0 does not hide the view here. With value true the view keeps its current
        /// Visible, only false makes it visible, and other bands change nothing on screen. In the
        /// library, hiding a band hides its rows.
        /// </summary>
        public bool Hidden { get { return hidden; } set { hidden = value; if (Index == 0 && Host != null && Host.View != null) Host.View.Visible = !value || Host.View.Visible; } }
        public bool ColHeadersVisible { get { return colHeadersVisible; } set { colHeadersVisible = value; if (Index == 0 && Host != null && Host.View != null) Host.View.ColumnHeadersVisible = value; } }
        public bool CardView { get; set; }
        public string SummaryFooterCaption { get; set; }

        /// <summary>Adds a new item to the bound list and makes its row the active row.</summary>
        public UltraGridRow AddNew()
        {
            // Returns null for every band but band 0 and when there is no host, whereas the
            // library adds a row in that band.
            if (Host == null || Index != 0) return null;
            var r = new RowsCollection(Host, this).Add();
            if (r != null) r.Activate();
            return r;
        }
        public int ColHeaderLines { get; set; } = 1;
        public BandHeader Header { get; } = new BandHeader();
        public BandHeader HeaderBand { get; } = new BandHeader();
        public bool HeaderVisible { get; set; }
        public int IndentationBand { get; set; }
        public int Indentation { get; set; }
        public DefaultableBoolean AutoPreviewEnabled { get; set; }
        public string AutoPreviewField { get; set; }
        public bool UseRowLayout { get; set; }
        public RowLayoutStyle RowLayoutStyle { get; set; }
        public int MaxRows { get; set; }
        /// <summary>
        /// Every band past band 0 reports band 0 as its parent. A third-level band therefore gets
        /// band 0 here, not band 1 as in the library.
        /// </summary>
        public UltraGridBand ParentBand { get { return Index == 0 ? null : layout.Bands[0]; } }
        public int GetExtent() { int w = 0; foreach (UltraGridColumn c in Columns) if (!c.Hidden) w += c.Width; return w; }
        /// <summary>
        /// The origin is ignored, so the extent is always the sum of the visible column widths. For
        /// example, two visible columns of 100 and 80 give 180.
        /// </summary>
        public int GetExtent(BandOrigin origin) { return GetExtent(); }
        public void PerformAutoResizeColumns(bool visibleRowsOnly, PerformAutoSizeType type) { foreach (UltraGridColumn c in Columns) c.PerformAutoResize(); }
        public void SortedColumnsChanged() { }
        public CardSettings CardSettings { get; } = new CardSettings();
    }

    // A band's card view settings: the card width that 055's frmAppointments sets.
    public class CardSettings { public int Width { get; set; } }

    public enum BandOrigin { PreRowArea = 0, RowSelector, RowCellArea }
    public class BandHeader { public string Caption { get; set; } public Appearance Appearance { get; set; } = new Appearance(); }

    public class ColumnsCollection : IEnumerable
    {
        private readonly UltraGridBand band;
        private List<UltraGridColumn> list = new List<UltraGridColumn>();
        internal ColumnsCollection(UltraGridBand band) { this.band = band; }

        public int Count { get { return list.Count; } }
        public UltraGridColumn this[int index] { get { return list[index]; } }
        public UltraGridColumn this[string key]
        {
            get
            {
                var c = Find(key);
                if (c == null) throw new ArgumentException("Key not found: " + key, "key");
                return c;
            }
        }
        public UltraGridColumn this[UltraGridColumn column] { get { return column; } }
        public bool Exists(string key) { return Find(key) != null; }
        public int IndexOf(string key) { var c = Find(key); return c == null ? -1 : list.IndexOf(c); }
        public int IndexOf(UltraGridColumn column) { return list.IndexOf(column); }
        public UltraGridColumn[] All { get { return list.ToArray(); } }

        internal UltraGridColumn Find(string key)
        {
            foreach (var c in list) if (string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase)) return c;
            return null;
        }

        internal UltraGridColumn[] ToArray() { return list.ToArray(); }

        internal void ResetTo(List<UltraGridColumn> columns)
        {
            list = columns;
            for (int i = 0; i < list.Count; i++) { list[i].Band = band; list[i].Index = i; }
        }

        /// <summary>Adds an unbound column.</summary>
        public UltraGridColumn Add(string key) { return Add(key, key); }
        public UltraGridColumn Add(string key, string caption)
        {
            var c = new UltraGridColumn(key) { Band = band, Index = list.Count };
            c.Header.Caption = caption;
            c.Header.SetVisiblePositionSilently(list.Count);
            list.Add(c);
            if (band.Host != null) band.Host.OnColumnChanged(c);
            return c;
        }
        public UltraGridColumn Insert(int index, string key)
        {
            var c = new UltraGridColumn(key) { Band = band };
            list.Insert(Math.Min(index, list.Count), c);
            for (int i = 0; i < list.Count; i++) list[i].Index = i;
            c.Header.SetVisiblePositionSilently(index);
            if (band.Host != null) band.Host.OnColumnChanged(c);
            return c;
        }
        public void AddRange(object[] columns) { foreach (UltraGridColumn c in columns) { c.Band = band; c.Index = list.Count; list.Add(c); } }
        public void Remove(string key) { var c = Find(key); if (c != null) Remove(c); }
        public void Remove(UltraGridColumn column)
        {
            list.Remove(column);
            for (int i = 0; i < list.Count; i++) list[i].Index = i;
            column.Removed = true;
            if (band.Host != null) band.Host.OnColumnChanged(column);
        }
        public void ClearUnbound() { foreach (var c in list.ToArray()) if (!c.IsBound) Remove(c); }
        public ColumnEnumerator GetEnumerator() { return new ColumnEnumerator(list.ToArray()); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class ColumnEnumerator : IEnumerator
    {
        private readonly UltraGridColumn[] items;
        private int at = -1;
        internal ColumnEnumerator(UltraGridColumn[] items) { this.items = items; }
        public UltraGridColumn Current { get { return items[at]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return ++at < items.Length; }
        public void Reset() { at = -1; }
    }

    public class HeaderBase
    {
        internal UltraGridColumn Column0;
        private string caption;
        public virtual string Caption { get { return caption; } set { caption = value; Changed(); } }
        public string ToolTipText { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public bool Fixed { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Selected { get; set; }
        public FixedHeaderIndicator FixedHeaderIndicator { get; set; }
        public DefaultableBoolean WrapText { get; set; }
        public int Height { get; set; }
        public UltraGridBand Band { get { return Column0 == null ? null : Column0.Band; } }
        /// <summary>A column header's place (032's GridHandler sets it through a HeaderBase cast).</summary>
        public int VisiblePosition { get { var c = this as ColumnHeader; return c == null ? 0 : c.VisiblePosition; } set { var c = this as ColumnHeader; if (c != null) c.VisiblePosition = value; } }
        internal virtual void Changed() { }
    }

    public class ColumnHeader : HeaderBase
    {
        private int visiblePosition;
        internal bool VisiblePositionSet;
        internal ColumnHeader(UltraGridColumn column) { Column0 = column; }
        public UltraGridColumn Column { get { return Column0; } }
        public override string Caption { get { return base.Caption ?? Column0.Key; } set { base.Caption = value; } }
        public new int VisiblePosition { get { return visiblePosition; } set { visiblePosition = value; VisiblePositionSet = true; Changed(); } }
        internal void SetVisiblePositionSilently(int p) { visiblePosition = p; }
        public string TextResolved { get { return Caption; } }
        /// <summary>
        /// preventSwap is ignored, and the position is simply set through VisiblePosition, which
        /// notifies the host.
        /// </summary>
        public void SetVisiblePosition(int position, bool preventSwap) { VisiblePosition = position; }
        internal override void Changed() { if (Column0 != null) Column0.Changed(); }
    }

    public class SortedColumnsCollection : IEnumerable
    {
        private readonly UltraGridBand band;
        private readonly List<UltraGridColumn> list = new List<UltraGridColumn>();
        internal SortedColumnsCollection(UltraGridBand band) { this.band = band; }
        public int Count { get { return list.Count; } }
        public UltraGridColumn this[int index] { get { return list[index]; } }
        public UltraGridColumn this[string key] { get { return list.Find(c => string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public int Add(UltraGridColumn column, bool descending) { return Add(column, descending, false); }
        public int Add(string key, bool descending) { return Add(band.Columns[key], descending, false); }
        public int Add(string key, bool descending, bool groupBy) { return Add(band.Columns[key], descending, groupBy); }
        public int Add(UltraGridColumn column, bool descending, bool groupBy)
        {
            if (!list.Contains(column)) list.Add(column);
            column.SetSortSilently(descending ? SortIndicator.Descending : SortIndicator.Ascending);
            column.IsGroupByColumn = groupBy;
            Apply();
            return list.IndexOf(column);
        }
        public void Remove(UltraGridColumn column) { list.Remove(column); column.SetSortSilently(SortIndicator.None); Apply(); }
        public void Remove(string key) { var c = this[key]; if (c != null) Remove(c); }
        public void Clear() { foreach (var c in list) c.SetSortSilently(SortIndicator.None); list.Clear(); Apply(); }
        public void RefreshSort(bool regroup) { Apply(); }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        internal void Touch(UltraGridColumn c) { if (!list.Contains(c)) { list.Clear(); list.Add(c); } Apply(); }

        /// <summary>Sorts the bound list (a DataView or other IBindingList) by the sorted columns.</summary>
        internal void Apply()
        {
            var host = band.Host;
            if (host == null || band.Index != 0) return;
            var list0 = host.Model.List;
            var bound = new List<UltraGridColumn>();
            foreach (var c in list) if (c.IsBound && c.SortIndicator != SortIndicator.None && c.SortIndicator != SortIndicator.Disabled) bound.Add(c);
            if (list0 is IBindingListView blv && blv.SupportsAdvancedSorting && bound.Count > 0)
            {
                var descs = new List<ListSortDescription>();
                foreach (var c in bound) descs.Add(new ListSortDescription(c.Property, c.SortIndicator == SortIndicator.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending));
                blv.ApplySort(new ListSortDescriptionCollection(descs.ToArray()));
            }
            else if (list0 is IBindingList bl && bl.SupportsSorting)
            {
                if (bound.Count > 0) bl.ApplySort(bound[0].Property, bound[0].SortIndicator == SortIndicator.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending);
                else if (list.Count == 0 && bl.IsSorted) bl.RemoveSort();
            }
        }
    }

    /// <summary>A column of a band: a property of the bound items, or an unbound column kept per row.</summary>
    public class UltraGridColumn : Infragistics.Shared.KeyedSubObjectBase
    {
        private bool hidden;
        private int width = 100;
        private string format;
        private ColumnStyle style;
        private Activation cellActivation;
        private IValueList valueList;
        private SortIndicator sortIndicator;
        private int maxLength;
        internal bool IsBound;
        internal bool Removed;
        internal PropertyDescriptor Property;
        private Type dataType;

        public UltraGridColumn() { Header = new ColumnHeader(this); }
        public UltraGridColumn(string key) : this() { Key = key; }
        public UltraGridColumn(string key, int visiblePosition, object valueList, int groupByIndex, SortIndicator sort, bool hidden) : this(key)
        {
            Header.SetVisiblePositionSilently(visiblePosition); this.hidden = hidden; sortIndicator = sort;
        }

        public UltraGridBand Band { get; internal set; }
        public int Index { get; internal set; }
        public ColumnHeader Header { get; private set; }
        public bool IsChaptered { get { return Property != null && typeof(IList).IsAssignableFrom(Property.PropertyType); } }
        public bool IsGroupByColumn { get; set; }
        public bool IsReadOnly { get { return Property != null && Property.IsReadOnly; } }
        public bool IsVisibleInLayout { get { return !hidden; } }
        public Type DataType { get { return Property != null ? (Nullable.GetUnderlyingType(Property.PropertyType) ?? Property.PropertyType) : (dataType ?? typeof(string)); } set { dataType = value; } }
        public bool Hidden { get { return hidden; } set { hidden = value; Changed(); } }
        public int Width { get { return width; } set { width = value; Changed(); } }
        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }
        public string Format { get { return format; } set { format = value; Changed(); } }
        public IFormatProvider FormatInfo { get; set; }
        public string MaskInput { get; set; }
        public string NullText { get; set; }
        public object DefaultCellValue { get; set; }
        public int MaxLength { get { return maxLength; } set { maxLength = value; Changed(); } }
        public ColumnStyle Style { get { return style; } set { style = value; Changed(); } }
        public Activation CellActivation { get { return cellActivation; } set { cellActivation = value; Changed(); } }
        public IValueList ValueList { get { return valueList; } set { valueList = value; Changed(); } }
        private Infragistics.Win.EmbeddableEditorBase editor;
        /// <summary>The column's editor (032's RecordTextUI asks whether its cell is being edited and the typed text's length).</summary>
        public Infragistics.Win.EmbeddableEditorBase Editor { get { return editor ?? (editor = new Infragistics.Win.EmbeddableEditorBase(this)); } set { editor = value; } }
        public Control EditorControl { get; set; }
        public Control EditorComponent { get; set; }
        public CellClickAction CellClickAction { get; set; }
        public ButtonDisplayStyle ButtonDisplayStyle { get; set; }
        public DefaultableBoolean CellMultiLine { get; set; }
        public DefaultableBoolean AllowRowFiltering { get; set; }
        public DefaultableBoolean AllowRowSummaries { get; set; }
        public DefaultableBoolean AllowGroupBy { get; set; }
        public ColumnAutoSizeMode AutoSizeMode { get; set; }
        public DefaultableBoolean AutoSizeEdit { get; set; }
        public Activation CellActivationResolved { get { return cellActivation; } }
        public Appearance CellAppearance { get; set; } = new Appearance();
        public Appearance CellButtonAppearance { get; set; } = new Appearance();
        public Appearance MergedCellAppearance { get; set; } = new Appearance();
        public Appearance SelectedCellAppearance { get; set; } = new Appearance();
        public CellDisplayStyle CellDisplayStyle { get; set; }
        public bool TabStop { get; set; } = true;
        public bool LockedWidth { get; set; }
        public int RowLayoutColumnInfo { get; set; }
        public IComparer SortComparer { get; set; }
        public SortComparisonType SortComparisonType { get; set; }
        public FilterOperatorDropDownItems FilterOperatorDropDownItems { get; set; }
        public FilterOperatorDefaultValue FilterOperatorDefaultValue { get; set; }
        public bool ProportionalResize { get; set; }
        public string Formula { get; set; }
        public IComparer RowFilterComparer { get; set; }
        public DefaultableBoolean FilterClearButtonVisible { get; set; }
        public bool VertScrollBar { get; set; }
        public bool AllowRowFilteringBool { get { return AllowRowFiltering != DefaultableBoolean.False; } }
        public DefaultableBoolean MergedCellStyleEnabled { get; set; }
        public DefaultableBoolean CellMultiLineResolved { get { return CellMultiLine; } }

        public SortIndicator SortIndicator
        {
            get { return sortIndicator; }
            set { sortIndicator = value; if (Band != null) Band.SortedColumns.Touch(this); Changed(); }
        }
        internal void SetSortSilently(SortIndicator s) { sortIndicator = s; Changed(); }

        internal void Changed() { if (Band != null && Band.Host != null && !Removed) Band.Host.OnColumnChanged(this); }

        public void PerformAutoResize() { PerformAutoResize(PerformAutoSizeType.AllRowsInBand); }
        public void PerformAutoResize(PerformAutoSizeType type)
        {
            var v = Band == null || Band.Host == null ? null : Band.Host.View;
            var dc = v == null ? null : v.Columns[Key];
            if (dc != null) { v.AutoResizeColumn(dc.Index); width = dc.Width; }
        }
        /// <summary>
        /// The row count is ignored and all rows are measured, whereas the library measures only
        /// that many rows.
        /// </summary>
        public void PerformAutoResize(int rows) { PerformAutoResize(); }
        public int CalculateAutoResizeWidth(PerformAutoSizeType type, bool includeHeader)
        {
            var v = Band == null || Band.Host == null ? null : Band.Host.View;
            var dc = v == null ? null : v.Columns[Key];
            // type and includeHeader are ignored and all cells are measured with the header
            // included. The library honours both arguments.
            return dc == null ? width : dc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, true);
        }

        /// <summary>The text shown for a value of this column: its value-list text, or the value in the column's format.</summary>
        internal string FormatValue(object value)
        {
            if (value == null || value is DBNull) return NullText ?? "";
            if (valueList != null) { var t = valueList.GetText(value); if (t != null) return t; }
            if (!string.IsNullOrEmpty(format) && value is IFormattable f) return f.ToString(format, FormatInfo ?? System.Globalization.CultureInfo.CurrentCulture);
            return Convert.ToString(value, System.Globalization.CultureInfo.CurrentCulture);
        }

        public override string ToString() { return Key; }
    }

    [Flags] public enum FilterOperatorDropDownItems { Default = 0, None = 1, Equals = 2, NotEquals = 4, LessThan = 8, GreaterThan = 16, Like = 32, StartsWith = 64, Contains = 128, All = -1 }
    public enum FilterOperatorDefaultValue { Equals = 0, Contains, StartsWith, Like }

    /// <summary>A summary of a column over the rows; computed from the bound rows when read.</summary>
    public class SummarySettings : Infragistics.Shared.KeyedSubObjectBase
    {
        internal UltraGridBand Band;
        public SummarySettings() { }
        public SummaryType SummaryType { get; set; }
        public UltraGridColumn SourceColumn { get; set; }
        public string DisplayFormat { get; set; } = "{0}";
        public SummaryPosition SummaryPosition { get; set; }
        public UltraGridColumn SummaryPositionColumn { get; set; }
        public SummaryDisplayAreas SummaryDisplayArea { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public ICustomSummaryCalculator CustomSummaryCalculator { get; set; }
        public DefaultableBoolean Hidden { get; set; }
        public bool Lines { get; set; }
        public int Lines2 { get; set; }
        public string Formula { get; set; }
        public IFormatProvider DisplayFormatProvider { get; set; }
        /// <summary>
        /// Refresh does nothing here, whereas the library recalculates the summary. Value
        /// recomputes on every read anyway.
        /// </summary>
        public void Refresh() { }
    }

    public class SummaryValue
    {
        internal SummaryValue(SummarySettings s, RowsCollection rows) { SummarySettings = s; Rows = rows; }
        public SummarySettings SummarySettings { get; private set; }
        public RowsCollection Rows { get; private set; }
        public Appearance Appearance { get { return SummarySettings.Appearance; } }

        /// <summary>The summary computed over the rows that are not filtered out.</summary>
        public object Value
        {
            get
            {
                var s = SummarySettings;
                if (s.SummaryType == SummaryType.Custom && s.CustomSummaryCalculator != null)
                {
                    s.CustomSummaryCalculator.BeginCustomSummary(s, Rows);
                    foreach (UltraGridRow r in Rows) if (!r.IsFilteredOut) s.CustomSummaryCalculator.AggregateCustomSummary(s, r);
                    return s.CustomSummaryCalculator.EndCustomSummary(s, Rows);
                }
                decimal sum = 0; int count = 0; decimal? min = null, max = null;
                foreach (UltraGridRow r in Rows)
                {
                    if (r.IsFilteredOut) continue;
                    var v = s.SourceColumn == null ? null : r.Cells[s.SourceColumn].Value;
                    if (s.SummaryType == SummaryType.Count) { count++; continue; }
                    if (v == null || v is DBNull) continue;
                    decimal d;
                    try { d = Convert.ToDecimal(v); } catch (FormatException) { continue; } catch (InvalidCastException) { continue; }
                    sum += d; count++;
                    if (min == null || d < min) min = d;
                    if (max == null || d > max) max = d;
                }
                switch (s.SummaryType)
                {
                    case SummaryType.Count: return count;
                    case SummaryType.Average: return count == 0 ? 0m : sum / count;
                    case SummaryType.Minimum: return min;
                    case SummaryType.Maximum: return max;
                    // Sum, Formula and External all fall through to the sum here. The library
                    // evaluates the formula, or takes the value set from outside, for the last
                    // two.
                    default: return sum;
                }
            }
        }
        public string SummaryText { get { return string.Format(SummarySettings.DisplayFormat ?? "{0}", Value); } }
    }

    public class SummaryValuesCollection : IEnumerable
    {
        private readonly List<SummaryValue> list = new List<SummaryValue>();
        internal SummaryValuesCollection(UltraGridBand band, RowsCollection rows) { foreach (SummarySettings s in band.Summaries) list.Add(new SummaryValue(s, rows)); }
        public int Count { get { return list.Count; } }
        public SummaryValue this[int index] { get { return list[index]; } }
        public SummaryValue this[string key] { get { return list.Find(v => string.Equals(v.SummarySettings.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public SummaryValue this[SummarySettings s] { get { return list.Find(v => v.SummarySettings == s); } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public interface ICustomSummaryCalculator
    {
        void BeginCustomSummary(SummarySettings summarySettings, RowsCollection rows);
        void AggregateCustomSummary(SummarySettings summarySettings, UltraGridRow row);
        object EndCustomSummary(SummarySettings summarySettings, RowsCollection rows);
    }

    public class SummarySettingsCollection : IEnumerable
    {
        private readonly UltraGridBand band;
        private readonly List<SummarySettings> list = new List<SummarySettings>();
        internal SummarySettingsCollection(UltraGridBand band) { this.band = band; }
        public int Count { get { return list.Count; } }
        public SummarySettings this[int index] { get { return list[index]; } }
        public SummarySettings this[string key] { get { return list.Find(s => string.Equals(s.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public bool Exists(string key) { return this[key] != null; }
        public SummarySettings Add(SummaryType type, UltraGridColumn sourceColumn) { return Add(null, type, sourceColumn); }
        public SummarySettings Add(string key, SummaryType type, UltraGridColumn sourceColumn) { return Add(key, type, sourceColumn, SummaryPosition.UseSummaryPositionColumn); }
        public SummarySettings Add(SummaryType type, UltraGridColumn sourceColumn, SummaryPosition position) { return Add(null, type, sourceColumn, position); }
        public SummarySettings Add(string key, SummaryType type, UltraGridColumn sourceColumn, SummaryPosition position)
        {
            var s = new SummarySettings { Key = key, SummaryType = type, SourceColumn = sourceColumn, SummaryPosition = position, SummaryPositionColumn = sourceColumn, Band = band };
            list.Add(s);
            return s;
        }
        public SummarySettings Add(string key, SummaryType type, ICustomSummaryCalculator calc, UltraGridColumn sourceColumn, SummaryPosition position, UltraGridColumn positionColumn)
        {
            var s = Add(key, type, sourceColumn, position);
            s.CustomSummaryCalculator = calc; s.SummaryPositionColumn = positionColumn;
            return s;
        }
        public void Remove(SummarySettings s) { list.Remove(s); }
        public void Remove(string key) { list.RemoveAll(s => string.Equals(s.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public void Clear() { list.Clear(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    /// <summary>Row filters of a band's columns; rows whose cells fail them are filtered out.</summary>
    public class ColumnFilter
    {
        internal ColumnFilter(UltraGridColumn column, Action changed) { Column = column; FilterConditions = new FilterConditionsCollection(column, changed); }
        public UltraGridColumn Column { get; private set; }
        public FilterConditionsCollection FilterConditions { get; private set; }
        public FilterLogicalOperator LogicalOperator { get; set; }
        public void ClearFilterConditions() { FilterConditions.Clear(); }
        internal bool Passes(UltraGridRow row)
        {
            if (FilterConditions.Count == 0) return true;
            bool and = LogicalOperator == FilterLogicalOperator.And;
            bool result = and;
            foreach (FilterCondition c in FilterConditions)
            {
                bool ok = c.MeetsCriteria(row);
                result = and ? result && ok : result || ok;
            }
            return result;
        }
    }

    [Serializable]
    public class FilterCondition : ICloneable, System.Runtime.Serialization.ISerializable
    {
        public FilterCondition() { }
        public FilterCondition(FilterComparisionOperator op, object value) { ComparisionOperator = op; CompareValue = value; }
        public FilterCondition(UltraGridColumn column, FilterComparisionOperator op, object value) : this(op, value) { Column = column; }
        protected FilterCondition(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
        {
            ComparisionOperator = (FilterComparisionOperator)info.GetInt32("Operator");
            CompareValue = info.GetValue("CompareValue", typeof(object));
        }
        public virtual void GetObjectData(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
        {
            info.AddValue("Operator", (int)ComparisionOperator);
            info.AddValue("CompareValue", CompareValue);
        }
        public UltraGridColumn Column { get; set; }
        public FilterComparisionOperator ComparisionOperator { get; set; }
        public object CompareValue { get; set; }
        public virtual object Clone() { return MemberwiseClone(); }

        /// <summary>Whether the row's cell in this condition's column meets the condition.</summary>
        public virtual bool MeetsCriteria(UltraGridRow row) { return Column == null || MeetsCriteria(row.Cells[Column].Value); }

        public bool MeetsCriteria(object value)
        {
            string a = value == null || value is DBNull ? "" : Convert.ToString(value);
            string b = CompareValue == null || CompareValue is DBNull ? "" : Convert.ToString(CompareValue);
            int cmp;
            decimal da, db;
            if (decimal.TryParse(a, out da) && decimal.TryParse(b, out db)) cmp = da.CompareTo(db);
            else if (value is DateTime && CompareValue is DateTime) cmp = ((DateTime)value).CompareTo((DateTime)CompareValue);
            else cmp = string.Compare(a, b, StringComparison.CurrentCultureIgnoreCase);
            switch (ComparisionOperator)
            {
                case FilterComparisionOperator.Equals: return cmp == 0;
                case FilterComparisionOperator.NotEquals: return cmp != 0;
                case FilterComparisionOperator.LessThan: return cmp < 0;
                case FilterComparisionOperator.LessThanOrEqualTo: return cmp <= 0;
                case FilterComparisionOperator.GreaterThan: return cmp > 0;
                case FilterComparisionOperator.GreaterThanOrEqualTo: return cmp >= 0;
                case FilterComparisionOperator.StartsWith: return a.StartsWith(b, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.DoesNotStartWith: return !a.StartsWith(b, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.EndsWith: return a.EndsWith(b, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.DoesNotEndWith: return !a.EndsWith(b, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.Contains: return a.IndexOf(b, StringComparison.CurrentCultureIgnoreCase) >= 0;
                case FilterComparisionOperator.DoesNotContain: return a.IndexOf(b, StringComparison.CurrentCultureIgnoreCase) < 0;
                case FilterComparisionOperator.Like: return Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(a, b, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.NotLike: return !Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(a, b, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.Match: return System.Text.RegularExpressions.Regex.IsMatch(a, b);
                case FilterComparisionOperator.DoesNotMatch: return !System.Text.RegularExpressions.Regex.IsMatch(a, b);
                default: return true;
            }
        }
    }

    public class FilterConditionsCollection : IEnumerable
    {
        private readonly List<FilterCondition> list = new List<FilterCondition>();
        private readonly UltraGridColumn column;
        private readonly Action changed;
        internal FilterConditionsCollection(UltraGridColumn column, Action changed) { this.column = column; this.changed = changed; }
        public int Count { get { return list.Count; } }
        public FilterCondition this[int index] { get { return list[index]; } }
        public FilterCondition Add(FilterComparisionOperator op, object value) { var c = new FilterCondition(column, op, value); list.Add(c); changed(); return c; }
        public int Add(FilterCondition c) { if (c.Column == null) c.Column = column; list.Add(c); changed(); return list.Count - 1; }
        public void Clear() { if (list.Count == 0) return; list.Clear(); changed(); }
        public void Remove(FilterCondition c) { list.Remove(c); changed(); }
        internal void ClearSilently() { list.Clear(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public class ColumnFiltersCollection : IEnumerable
    {
        private readonly Dictionary<UltraGridColumn, ColumnFilter> map = new Dictionary<UltraGridColumn, ColumnFilter>();
        internal UltraGridBand Band;
        public ColumnFilter this[UltraGridColumn column] { get { ColumnFilter f; if (!map.TryGetValue(column, out f)) { f = new ColumnFilter(column, Changed); map[column] = f; } return f; } }
        public ColumnFilter this[string key] { get { return this[Band.Columns[key]]; } }
        public ColumnFilter this[int index] { get { return this[Band.Columns[index]]; } }
        public int Count { get { return Band.Columns.Count; } }
        public object[] All { get { var l = new List<object>(); foreach (UltraGridColumn c in Band.Columns) l.Add(this[c]); return l.ToArray(); } }
        public FilterLogicalOperator LogicalOperator { get; set; }
        public void ClearAllFilters() { foreach (var f in map.Values) f.FilterConditions.ClearSilently(); Changed(); }

        /// <summary>Shows or hides the rows again after a filter changed.</summary>
        private void Changed()
        {
            var host = Band == null ? null : Band.Host;
            if (host == null) return;
            var g = host.Owner;
            if (g != null) g.ApplyRowVisibility();
        }
        internal bool Passes(UltraGridRow row) { foreach (var f in map.Values) if (!f.Passes(row)) return false; return true; }
        public IEnumerator GetEnumerator() { return map.Values.GetEnumerator(); }
    }
}
