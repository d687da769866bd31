/*
 * Runs a two-grid price list editor. The upper grid lists price lists from the PriceListData
 * "PriceList" table, and the lower grid shows the prices of the selected list from PriceContainer.
 * Initialize builds the data object and reads the VAT and price-group settings. It then wires grid
 * events before binding, so the layout and row handlers can add and fill the unbound Groups and
 * Surfaces columns, and attaches the dropdowns, hidden picker dialogs and toolbox. Activating a
 * list offers to save pending edits, then selectPriceList reloads PriceContainer from the web
 * service and rebinds the lower grid. The picker dialogs edit the cell stored in _activeCell
 * through ItemCheck handlers: the cell's Tag holds either an ArrayList of TreatmentCodeItem or
 * SurfacePickerTypes flags, and _canFireCheckedEvent lets only user changes through.
 */
namespace OPUS.UI.Main
{
    using Infragistics.Shared;
    using Infragistics.Win;
    using Infragistics.Win.UltraWinGrid;
    using Infragistics.Win.UltraWinGrid.ExcelExport;
    using OPUS.BusinessLogic;
    using OPUS.Global;
    using OPUS.UI.Components;
    using OPUS.UI.General;
    using System;
    using System.Collections;
    using System.ComponentModel;
    using System.Data;
    using System.Data.SqlClient;
    using System.Diagnostics;
    using System.Drawing;
    using System.Globalization;
    using System.Text;
    using System.Windows.Forms;
    using ColumnStyle = Infragistics.Win.UltraWinGrid.ColumnStyle;

    /// <summary>
    /// Uses the frm field and the HandleError method of BaseUI. Many handlers catch their
    /// exceptions and report them through HandleError or a UserMessage box, so failures appear as
    /// dialogs instead of leaving the grid event.
    /// </summary>
    public class PriceListUI : BaseUI
    {
        private OpusUltraGrid _grdPriceLists;
        private OpusUltraGrid _grdPriceList;
        private UltraDropDown _surfacePickerDropDown;
        private UltraDropDown _VATDropDown;
        private UltraDropDown _priceGroupsDropDown;
        private UltraDropDown _categoryDropDown;
        private UltraGridCell _tempCell;
        /// <summary>
        /// The lower-grid cell most recently let through BeforeCellActivate; filter-row cells are
        /// never stored. The pickers, key handlers and ClickCellButton act on this cell rather than
        /// on the grid's ActiveCell. Assigning the grid's ActiveCell in code passes through
        /// BeforeCellActivate and so updates this field.
        /// </summary>
        private UltraGridCell _activeCell;
        /// <summary>
        /// Gate for the picker ItemCheck handlers. It is false while code pre-checks or clears
        /// boxes, so those changes don't write into _activeCell, and it is set true just before a
        /// picker is shown.
        /// </summary>
        private bool _canFireCheckedEvent = true;
        /// <summary>
        /// Set by SetFilter and cleared at the end of RefreshDataView. While true, InitializeRow
        /// passes _selText to GetTextForCell when it builds each row's Groups text.
        /// </summary>
        private bool _isFiltering;
        /// <summary>
        /// Text selected in the edited cell, captured in BeforeExitEditMode. SetFilter uses it as
        /// its filter input, and each rebind of the lower grid clears it.
        /// </summary>
        private string _selText;
        private frmGroups _frmGroups;
        private frmSurfacePicker _frmSurfacePicker;
        private frmFilter _frmFilter;
        private FilterStatus _filterStatus;
        private PriceListData _priceListData;
        private PriceListUserActionCollection _userActionCollection;
        private int _rowFilterOffset = -1;
        private char _priceListKeyPressChar;
        private char _txtshowTextChar;
        private bool _grdPriceListHandledDoesNotWorkSubstitute;
        private bool _mustInsertSurface;
        /// <summary>
        /// While false, _grdPriceList_BeforeRowsDeleted cancels every grid deletion;
        /// CmdDelete_Click sets it for the span of DeleteRows.
        /// </summary>
        private bool _deleteHandled;
        /// <summary>
        /// Built in _grdPriceList_InitializeLayout, so it is null until the lower grid has been
        /// bound once. BeforeExitEditMode parses rate text with it.
        /// </summary>
        private NumberFormatInfo currencyFormatInfo;
        private frmPriceListToolBox _frmPriceListToolBox;
        private NewPriceListUI _newPriceListUI;
        /// <summary>
        /// useVAT and usePriceGroup mirror the priceListToolbox settings. Initialize reads them,
        /// ToolBoxCheckBox_ItemCheck rewrites them, and each layout initialization of the lower
        /// grid uses them for the visibility of the VAT_ID and PriceGroup_ID columns.
        /// </summary>
        private bool useVAT;
        private bool usePriceGroup;

        /// <summary>
        /// The form is stored in BaseUI's frm field and the getter casts it, so reading this
        /// property throws InvalidCastException if frm holds another form type.
        /// </summary>
        public frmPriceList FrmPriceList { get { return (frmPriceList)this.frm; } set { this.frm = value; } }

        public PriceListUI()
        {
            // All setup runs here. Load errors are caught inside Initialize and passed to
            // HandleError, so construction completes even when loading fails.
            this.Initialize();
        }

        public void Initialize()
        {
            // The previous cursor is saved so the finally block restores it whether setup succeeds
            // or fails.
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                PerformanceLogger.Instance.LogPerformance("DB select", "Start", "Initialize");
                // For the Azerbadjan country setting, the web service removes empty prices before
                // PriceListData loads, so those rows are not part of the loaded data.
                if (OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Azerbadjan)
                {
                    OpusGlobal.Instance().MainWebService.DeleteEmptyPrices();
                }
                // PriceListData loads PricesTables and PriceContainer, which every Configure call
                // below reads, so it must be created before them.
                this._priceListData = new PriceListData(this);
                PerformanceLogger.Instance.LogPerformance("Display results", "Start", "Initialize");
                this.FrmPriceList = new frmPriceList();
                OpusSetting setting = new OpusSetting(false);
                // Each setting is unboxed straight to bool. A value that isn't a bool throws and
                // lands in the catch blocks, and the remaining setup steps are skipped.
                this.useVAT = (bool)setting.GetSetting((int)SettingsGroup.priceListToolbox, (byte)SettingsType.useVAT);
                this.usePriceGroup = (bool)setting.GetSetting((int)SettingsGroup.priceListToolbox, (byte)SettingsType.usePriceGroup);
                if (!this.usePriceGroup)
                {
                    this.FrmPriceList.cmdPriceGroups.Enabled = false;
                }
                this._grdPriceList = this.FrmPriceList.GrdPriceList;
                this._grdPriceLists = this.FrmPriceList.GrdPriceLists;
                this._grdPriceLists.UltraGrid.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns;
                this._surfacePickerDropDown = this.FrmPriceList.SurfacePickerDropDown;
                this._VATDropDown = this.FrmPriceList.VATDropDown;
                this._priceGroupsDropDown = this.FrmPriceList.PriceGroupsDropDown;
                this._categoryDropDown = this.FrmPriceList.CategoryDropDown;
                this._filterStatus = FilterStatus.Normal;
                // Order matters here. Events are wired before ConfigureGrid and
                // ConfigurePriceListsPanel bind data, because binding raises InitializeLayout,
                // whose handlers hide key columns and add the Groups and Surfaces columns.
                // ConfigureGrid must also come before the dropdown and toolbox steps, which look
                // up lower-grid columns by key.
                this.InitGridEvents();
                this.ConfigureGrid();
                this.ConfigureVATDropDown();
                this.ConfigurePriceGroupsDropDown();
                this.ConfigureCheckBoxWindows();
                this.ConfigurePriceListsPanel();
                this.ConfigureToolBox();
                this.InitEvents();
                // Runs only when the upper grid has rows. ActivePriceListID is used as a row
                // index, and setting ActiveRow is what _grdPriceLists_AfterRowActivate reacts to,
                // loading that list into the lower grid.
                if (this._grdPriceLists.UltraGrid.Rows.Count > 0)
                {
                    this._grdPriceLists.UltraGrid.ActiveRow = this._grdPriceLists.UltraGrid.Rows[this._priceListData.ActivePriceListID];
                    this._grdPriceLists.UltraGrid.ActiveRow.Selected = true;
                }
                // New, delete, save and double-click actions of the form reach this class through
                // these delegates rather than through button clicks.
                this.FrmPriceList.NewPriceList += new frmPriceList.NewPriceListDelegate(this.New_PriceList);
                this.FrmPriceList.DeletePriceList += new frmPriceList.DeletePriceListDelegate(this.Delete_PriceList);
                this.FrmPriceList.SavePriceLists += new frmPriceList.SavePriceListsDelegate(this.Save_PriceLists);
                this.FrmPriceList.SavePriceList += new frmPriceList.SavePriceListDelegate(this.Save_PriceList);
                this.FrmPriceList.ShowfrmPrices += new frmPriceList.ShowfrmPricesWindowDelegate(this.ShowFormPrices);
                // The price-lists modified flag is cleared once binding and configuration are
                // done, so changes raised during setup do not leave the form marked as changed.
                this.FrmPriceList.SetModified_PriceLists(false);
                // The lower grid gets a filter row, and gridPriceList_FilterRow is raised for each
                // row when filtering is evaluated.
                this.FrmPriceList.GrdPriceList.UltraGrid.DisplayLayout.Override.FilterUIType = FilterUIType.FilterRow;
                this.FrmPriceList.GrdPriceList.UltraGrid.FilterRow += new FilterRowEventHandler(this.gridPriceList_FilterRow);
                this.FrmPriceList.DeleteItem.Click += new EventHandler(this.DeleteItem_Click);
                // Edits in the lower grid reach the bound DataTable when the user leaves the row
                // or the grid loses focus. Only from then on does PriceContainer.HasChanges report
                // them.
                this.FrmPriceList.GrdPriceList.UltraGrid.UpdateMode = UpdateMode.OnRowChangeOrLostFocus;
                this.FrmPriceList.SetModified_PriceList(false);
            }
            catch (SqlException exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                this.HandleError(exception);
            }
            catch (Exception exception2)
            {
                Trace.WriteLine("Exception: " + exception2.Message);
                this.HandleError(exception2);
            }
            finally
            {
                Cursor.Current = current;
            }
        }

        public void ConfigureVATDropDown()
        {
            // The dropdown stores VATID and shows VATName, and it is the only visible column.
            // Attached as the ValueList of the lower grid's VAT column, it makes those cells hold
            // an ID while showing a name. selectPriceList, RefreshDataView and RemoveFilter call
            // this again after each rebind so the newly bound column gets the list.
            this._VATDropDown.DataSource = this._priceListData.PricesTables.Tables["VAT"];
            this._VATDropDown.ValueMember = "VATID";
            this._VATDropDown.DisplayMember = "VATName";
            UltraGridBand band = this._VATDropDown.DisplayLayout.Bands[0];
            band.Columns["VATID"].Hidden = true;
            band.Columns["TS_VAT"].Hidden = true;
            band.Columns["VATValue"].Hidden = true;
            band.Columns["VATName"].Header.Caption = this.FrmPriceList._col_Vat;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["Vat_ID"].ValueList = this._VATDropDown;
        }

        public void ConfigurePriceListsPanel()
        {
            // Binding the upper grid raises _grdPriceLists_InitializeLayout, which hides key
            // columns and applies the default sort and the Active filter.
            DataTable table = this._priceListData.PricesTables.Tables["PriceList"];
            this._grdPriceLists.UltraGrid.DataSource = table;
        }

        public void ConfigurePriceGroupsDropDown()
        {
            // Stores PriceGroupID and shows name and description, with captions from shared
            // resources. Like the VAT list, it is reattached to the PriceGroup_ID column after
            // every rebind of the lower grid.
            this._priceGroupsDropDown.DataSource = this._priceListData.PricesTables.Tables["PriceGroup"];
            this._priceGroupsDropDown.ValueMember = "PriceGroupID";
            this._priceGroupsDropDown.DisplayMember = "PriceGroupName";
            UltraGridBand band = this._priceGroupsDropDown.DisplayLayout.Bands[0];
            band.Columns["PriceGroupID"].Hidden = true;
            band.Columns["TS_PriceGroup"].Hidden = true;
            band.Columns["PriceGroupName"].Header.Caption = OPUS.UI.General.Properties.Resources.ResText_Name;
            band.Columns["PriceGroupDescription"].Header.Caption = OPUS.UI.General.Properties.Resources.ResText_Description;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["PriceGroup_ID"].ValueList = this._priceGroupsDropDown;
        }

        public void ConfigureGrid()
        {
            // Binds the first table of PriceContainer. This raises _grdPriceList_InitializeLayout
            // and then InitializeRow for each row, which fill the unbound Groups and Surfaces
            // columns.
            this._grdPriceList.UltraGrid.DataSource = this._priceListData.PriceContainer.Tables[0];
        }

        public void ConfigureCheckBoxWindows()
        {
            // The three picker dialogs are created once, kept hidden and reused for every edit.
            // Their Closing handlers cancel the close and hide them instead, so these instances
            // stay valid for the life of this object.
            this._frmGroups = new frmGroups();
            this._frmGroups.SetSingleSelectionMode();
            this._frmGroups.Hide();
            this._frmSurfacePicker = new frmSurfacePicker();
            this._frmSurfacePicker.Hide();
            this._frmFilter = new frmFilter();
            this._frmFilter.Hide();
            // All four group lists share one ItemCheck handler, which edits the Groups cell held
            // in _activeCell.
            this._frmGroups.SurfaceRelatedListBox.ItemCheck += new ItemCheckEventHandler(this.CheckedListBox_ItemCheck);
            this._frmGroups.NonSurfaceRelatedListBox.ItemCheck += new ItemCheckEventHandler(this.CheckedListBox_ItemCheck);
            this._frmGroups.OtherCategoryListBox.ItemCheck += new ItemCheckEventHandler(this.CheckedListBox_ItemCheck);
            this._frmGroups.OrthoCategoryListBox.ItemCheck += new ItemCheckEventHandler(this.CheckedListBox_ItemCheck);
            this._frmSurfacePicker.SurfacePickerCheckedListBox.ItemCheck += new ItemCheckEventHandler(this.SurfacePickerCheckedListBox_ItemCheck);
            // The data layer fills the four group lists. HandleTreatmentCodeClick and
            // CheckedListBox_ItemCheck cast their items to TreatmentCodeItem, so the lists must
            // hold that type.
            this._priceListData.InsertfrmGroupValues(ref this._frmGroups);
            // Item position is the flag mapping: index 0 is One, 1 is Two, 2 is Three and 3 is
            // Four, in both HandleSurfacePickerClick and SurfacePickerCheckedListBox_ItemCheck.
            // Reordering these items would break that mapping.
            this._frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("1");
            this._frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("2");
            this._frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("3");
            this._frmSurfacePicker.SurfacePickerCheckedListBox.Items.Add("4+");
        }

        public void ConfigureToolBox()
        {
            this._frmPriceListToolBox = new frmPriceListToolBox();
            // The handler is attached before the initial checks, so SetItemChecked raises
            // ToolBoxCheckBox_ItemCheck, which saves the same setting again and unhides the
            // column. This relies on ConfigureGrid having already bound the lower grid. Index 0 is
            // VAT and index 1 is price groups, matching the switch in the handler.
            this._frmPriceListToolBox.ToolCheckBox.ItemCheck += new ItemCheckEventHandler(this.ToolBoxCheckBox_ItemCheck);
            if (this.useVAT)
            {
                this._frmPriceListToolBox.ToolCheckBox.SetItemChecked(0, this.useVAT);
            }
            if (this.usePriceGroup)
            {
                this._frmPriceListToolBox.ToolCheckBox.SetItemChecked(1, this.usePriceGroup);
            }
        }

        public void InitGridEvents()
        {
            // All handlers are attached before either grid is bound, so the InitializeLayout and
            // InitializeRow handlers run on the first binding as well.
            this._grdPriceLists.UltraGrid.InitializeLayout += new InitializeLayoutEventHandler(this._grdPriceLists_InitializeLayout);
            this._grdPriceLists.UltraGrid.AfterRowActivate += new EventHandler(this._grdPriceLists_AfterRowActivate);
            this._grdPriceLists.UltraGrid.AfterCellUpdate += new CellEventHandler(this._grdPriceLists_AfterCellUpdate);
            this._grdPriceLists.UltraGrid.CellChange += new CellEventHandler(this._grdPriceLists_CellChange);
            this._grdPriceList.UltraGrid.InitializeLayout += new InitializeLayoutEventHandler(this._grdPriceList_InitializeLayout);
            this._grdPriceList.UltraGrid.ClickCellButton += new CellEventHandler(this._grdPriceList_ClickCellButton);
            this._grdPriceList.UltraGrid.InitializeRow += new InitializeRowEventHandler(this._grdPriceList_InitializeRow);
            this._grdPriceList.UltraGrid.BeforeCellActivate += new CancelableCellEventHandler(this._grdPriceList_BeforeCellActivate);
            this._grdPriceList.UltraGrid.BeforeExitEditMode += new BeforeExitEditModeEventHandler(this._grdPriceList_BeforeExitEditMode);
            this._grdPriceList.UltraGrid.MouseDown += new MouseEventHandler(this._grdPriceList_MouseDown);
            this._grdPriceList.UltraGrid.KeyUp += new KeyEventHandler(this._grdPriceList_KeyUp);
            this._grdPriceList.UltraGrid.KeyDown += new KeyEventHandler(this._grdPriceList_KeyDown);
            this._grdPriceList.UltraGrid.KeyPress += new KeyPressEventHandler(this._grdPriceList_KeyPress);
            this._grdPriceList.UltraGrid.BeforeRowDeactivate += new CancelEventHandler(this._grdPriceList_BeforeRowDeactivate);
            // NewRowRequested is raised by the OpusUltraGrid wrapper, not by the inner UltraGrid.
            // It is routed to CmdNew_Click, so new prices are created through the frmPrices
            // dialog.
            this._grdPriceList.NewRowRequested += new NewRowRequestedEventHandler(this._grdPriceList_NewRowRequested);
            this._grdPriceList.UltraGrid.BeforeRowsDeleted += new BeforeRowsDeletedEventHandler(this._grdPriceList_BeforeRowsDeleted);
            this._grdPriceList.UltraGrid.AfterCellUpdate += new CellEventHandler(this._grdPriceList_AfterCellUpdate);
            this._grdPriceList.UltraGrid.CellChange += new CellEventHandler(this._grdPriceList_CellChange);
        }

        private void _grdPriceLists_AfterCellUpdate(object sender, CellEventArgs e)
        {
            this.FrmPriceList.SetModified_PriceLists(true);
        }

        private void _grdPriceList_AfterCellUpdate(object sender, CellEventArgs e)
        {
            // Edits made in the filter row are filter criteria, not data, so they don't mark the
            // price list modified. A null ActiveRow is skipped as well.
            if (this._grdPriceList.UltraGrid.ActiveRow != null)
            {
                if (!this._grdPriceList.UltraGrid.ActiveRow.IsFilterRow)
                {
                    this.FrmPriceList.SetModified_PriceList(true);
                }
            }
        }

        private void _grdPriceList_BeforeRowsDeleted(object sender, BeforeRowsDeletedEventArgs e)
        {
            // A deletion started any other way than through CmdDelete_Click is cancelled, and the
            // grid's confirmation prompt is suppressed; DeleteRows shows its own prompts instead.
            if (!this._deleteHandled)
            {
                e.DisplayPromptMsg = false;
                e.Cancel = true;
            }
        }

        private void _grdPriceList_NewRowRequested(object sender, EventArgs e)
        {
            this.CmdNew_Click(this, null);
        }

        private void _grdPriceLists_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            // The upper grid hides identifiers and the Type and DefaultList columns.
            // InsuranceSystem is checked with Exists first, since the table is not required to
            // contain it.
            ColumnsCollection columns = e.Layout.Bands[0].Columns;
            e.Layout.Bands[0].Layout.Override.AllowColSwapping = AllowColSwapping.NotAllowed;
            e.Layout.Bands[0].Layout.Override.AllowColMoving = AllowColMoving.NotAllowed;
            columns["PriceListGUID"].Hidden = true;
            columns["TS_PriceList"].Hidden = true;
            columns["Business_ID"].Hidden = true;
            columns["Enterprise_ID"].Hidden = true;
            columns["Name"].Header.Caption = this.FrmPriceList._col_Name;
            columns["StartDate"].Header.Caption = this.FrmPriceList._col_Startdate;
            columns["Active"].Header.Caption = this.FrmPriceList._col_Active;
            columns["Type"].Hidden = true;
            columns["DefaultList"].Header.Caption = this.FrmPriceList._col_Defaultlist;
            columns["DefaultList"].Hidden = true;
            if (columns.Exists("InsuranceSystem"))
            {
                columns["InsuranceSystem"].Hidden = true;
            }
            // Header clicks sort on several columns, rows that are filtered out are hidden, and
            // filtered cells are colored green or red.
            e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti;
            e.Layout.Override.AllowRowFiltering = DefaultableBoolean.True;
            e.Layout.Override.RowFilterAction = RowFilterAction.HideFilteredOutRows;
            e.Layout.Override.FilteredInCellAppearance.ForeColor = Color.DarkGreen;
            e.Layout.Override.FilteredOutCellAppearance.ForeColor = Color.DarkRed;
            // The second argument of SortedColumns.Add means descending. Active lists therefore
            // come first, and within each group the latest start date comes first.
            this._grdPriceLists.UltraGrid.DisplayLayout.Bands[0].SortedColumns.Add(this._grdPriceLists.UltraGrid.DisplayLayout.Bands[0].Columns["Active"], true);
            this._grdPriceLists.UltraGrid.DisplayLayout.Bands[0].SortedColumns.Add(this._grdPriceLists.UltraGrid.DisplayLayout.Bands[0].Columns["StartDate"], true);
            // Only active lists are shown by default; CmdFilterLists_Click removes or restores
            // this condition.
            e.Layout.Bands[0].ColumnFilters["Active"].FilterConditions.Add(FilterComparisionOperator.Equals, true);
            e.Layout.Rows.FilterRow.CellAppearance.BackColor = Color.LightSkyBlue;
            e.Layout.Rows.FilterRow.CellAppearance.BackColorDisabled = Color.LightSkyBlue;
        }

        public void InitEvents()
        {
            // OK and Cancel on both pickers run the same reset, because every box change is
            // already written to the active cell by the ItemCheck handlers while the dialog is
            // open. Closing with the window button does the same through the Closing handlers.
            this._frmGroups.Closing += new CancelEventHandler(this._frmGroups_Closing);
            this._frmGroups.CmdOk.Click += new EventHandler(this._frmGroupsCmdOk_Click);
            this._frmGroups.CmdCancel.Click += new EventHandler(this._frmGroupsCmdCancel_Click);
            this._frmSurfacePicker.Closing += new CancelEventHandler(this._frmSurfacePicker_Closing);
            this._frmSurfacePicker.CmdOk.Click += new EventHandler(this._frmSurfacePickerCmdOk_Click);
            this._frmSurfacePicker.CmdCancel.Click += new EventHandler(this._frmSurfacePickerCmdCancel_Click);
            this.FrmPriceList.CmdNew.Click += new EventHandler(this.CmdNew_Click);
            this.FrmPriceList.CmdSave.Click += new EventHandler(this.CmdSave_Click);
            this.FrmPriceList.CmdClose.Click += new EventHandler(this.CmdClose_Click);
            this.FrmPriceList.CmdFilter.Click += new EventHandler(this.CmdFilter_Click);
            this.FrmPriceList.cmdFilterLists.Click += new EventHandler(this.CmdFilterLists_Click);
            this.FrmPriceList.CmdPrint.Click += new EventHandler(this.CmdPrint_Click);
            this.FrmPriceList.CmdExcel.Click += new EventHandler(this.CmdExcel_Click);
            this.FrmPriceList.CmdDelete.Click += new EventHandler(this.CmdDelete_Click);
            this.FrmPriceList.CmdSearch.Click += new EventHandler(this.CmdSearch_Click);
            this.FrmPriceList.CmdRedo.Click += new EventHandler(this.CmdRedo_Click);
            this.FrmPriceList.CmdUndo.Click += new EventHandler(this.CmdUndo_Click);
            // InitializePrint changes the layout of the printout only, not the grid on screen.
            this._grdPriceList.UltraGrid.InitializePrint += new InitializePrintEventHandler(this._grdPriceList_InitializePrint);
            this.FrmPriceList.CmdToolBox.Click += new EventHandler(this.CmdToolBox_Click);
        }

        private void _grdPriceList_InitializePrint(object sender, CancelablePrintEventArgs e)
        {
            try
            {
                // Printing is landscape with four columns hidden. Any failure in this block, such
                // as a column key that is not found, cancels the print instead of raising.
                e.PrintDocument.DefaultPageSettings.Landscape = true;
                e.PrintLayout.Bands[0].Columns["Pricecode"].Hidden = true;
                e.PrintLayout.Bands[0].Columns["Pricegroup_ID"].Hidden = true;
                e.PrintLayout.Bands[0].Columns["ValidSurfaces"].Hidden = true;
                e.PrintLayout.Bands[0].Columns["isPerHour"].Hidden = true;
            }
            catch
            {
                e.Cancel = true;
            }
        }

        private void New_PriceList()
        {
            // A new dialog controller is made on each call. It is kept in a field because
            // Add_NewPriceList reads the name, start date, source list, percent and rounding from
            // its form.
            this._newPriceListUI = new NewPriceListUI();
            if (this._newPriceListUI.DisplayDialog(this.FrmPriceList) == DialogResult.OK)
            {
                // The list is created only on OK. The prices window can then be opened on request,
                // with Guid.Empty passed instead of a price GUID.
                this.Add_NewPriceList();
                if (this._newPriceListUI.NewPriceListForm.chkOpenPrices.Checked)
                {
                    frmPrices prices = new frmPrices(false, Guid.Empty);
                    prices.ShowDialog();
                }
            }
        }

        private void Delete_PriceList()
        {
            try
            {
                // With a cell active, its row is selected, so an active cell alone is enough to
                // delete its list.
                if (this._grdPriceLists.UltraGrid.ActiveCell != null)
                {
                    this._grdPriceLists.UltraGrid.PerformAction(UltraGridAction.ToggleCellSel);
                    this._grdPriceLists.UltraGrid.ActiveCell.Row.Selected = true;
                }
                // Nothing happens without a selection. Otherwise the user must confirm a warning
                // in which literal \n sequences become blank lines.
                if ((this._grdPriceLists.UltraGrid.Selected.Rows.Count != 0) && frmBigWarningMessage.ShowBox(OPUS.UI.Main.Properties.Resources.frmPriceList_DeletePricelistWarningMsg.Replace(@"\n", "\n\n")))
                {
                    // The selected rows are copied first and deleted from the copy, so the loop
                    // doesn't iterate the Selected collection while lists are removed.
                    ArrayList list = new ArrayList();
                    foreach (UltraGridRow row in this._grdPriceLists.UltraGrid.Selected.Rows)
                    {
                        list.Add(row);
                    }
                    for (int i = 0; i < list.Count; i++)
                    {
                        UltraGridRow priceListRow = (UltraGridRow)list[i];
                        this._priceListData.DeletePriceList((Guid)priceListRow.Cells["PriceListGUID"].Value);
                    }
                    // Only the price-lists modified flag is raised; nothing is saved here.
                    this.FrmPriceList.SetModified_PriceLists(true);
                }
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        private void DeleteItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Only the VAT column is handled. It is set to DBNull so the row has no VAT, and
                // UpdateData then commits the cell to the bound table.
                if (this.FrmPriceList.DeleteCell.Column.ToString() == "VAT_ID")
                {
                    if (this.FrmPriceList.DeleteCell.Value != DBNull.Value)
                    {
                        this.FrmPriceList.DeleteCell.Value = DBNull.Value;
                    }
                    this.FrmPriceList.GrdPriceList.UltraGrid.UpdateData();
                }
            }
            catch (Exception)
            {
            }
        }

        private bool Save_PriceLists()
        {
            // Both save delegates use the same _priceListData.Save. This one only returns the
            // result, while Save_PriceList also clears the price-lists modified flag when the save
            // succeeds.
            return this._priceListData.Save();
        }

        private bool Save_PriceList()
        {
            if (this._priceListData.Save())
            {
                this.FrmPriceList.SetModified_PriceLists(false);
                return true;
            }
            return false;
        }

        private void ShowFormPrices(DoubleClickCellEventArgs e)
        {
            try
            {
                // Pending edits are saved before the prices window opens, so the window sees
                // stored data.
                if (this._priceListData.PriceContainer.HasChanges())
                {
                    this.Save_PriceList();
                }
                // Filters and sort columns are captured now so they can be applied again after
                // selectPriceList below reloads and rebinds the grid.
                object[] all = this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].ColumnFilters.All;
                SortedColumnsCollection sortedColumns = this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].SortedColumns;
                // The double-clicked row's PriceGUID chooses the price that frmPrices opens. The
                // dialog is modal, so the reload runs only after it closes.
                Guid priceGUID = (Guid)e.Cell.Row.Cells["PriceGUID"].Value;
                new frmPrices(false, priceGUID).ShowDialog();
                this.selectPriceList(this._priceListData.SelectedPriceListGUID);
                IEnumerator enumerator = all.GetEnumerator();
                ColumnFilter filter = null;
                int columnIndex = 0;
                // Filters are restored by position: the conditions of the n-th captured
                // ColumnFilter are cloned onto the n-th column filter of the reloaded band, which
                // assumes the same column order. For example, two conditions captured at index 3
                // are both added to ColumnFilters[3].
                while (enumerator.MoveNext())
                {
                    filter = (ColumnFilter)enumerator.Current;
                    for (int j = 0; j < filter.FilterConditions.Count; j++)
                    {
                        this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].ColumnFilters[columnIndex].FilterConditions.Add((FilterCondition)filter.FilterConditions[j].Clone());
                    }
                    columnIndex++;
                }
                if (sortedColumns != null)
                {
                    bool descending = false;
                    for (int i = 0; i < sortedColumns.Count; i++)
                    {
                        // Each sort is added back by column key with its former direction,
                        // descending when the old indicator was Descending.
                        descending = sortedColumns[i].SortIndicator == SortIndicator.Descending;
                        this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].SortedColumns.Add(sortedColumns[i].Key, descending);
                    }
                }
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        public string GetNewSurfaceViewValue(ref SurfacePickerTypes spt)
        {
            // Appends each set flag in order, each followed by a comma and space, then trims the
            // trailing commas and spaces. For One and Three it builds "1, 3, " and returns "1, 3";
            // Four alone gives "4+"; no flags give an empty string. spt is only read, never
            // changed.
            StringBuilder builder = new StringBuilder();
            if ((spt & SurfacePickerTypes.One) != 0)
            {
                builder.Append("1, ");
            }
            if ((spt & SurfacePickerTypes.Two) != 0)
            {
                builder.Append("2, ");
            }
            if ((spt & SurfacePickerTypes.Three) != 0)
            {
                builder.Append("3, ");
            }
            if ((spt & SurfacePickerTypes.Four) != 0)
            {
                builder.Append("4+ ");
            }
            if (builder.ToString() != "")
            {
                // The search string is the builder's entire content, so Replace swaps the whole
                // text for its trimmed form.
                builder.Replace(builder.ToString(), builder.ToString().TrimEnd(new char[] { ',', ' ' }));
            }
            return builder.ToString();
        }

        public void DeleteRows()
        {
            try
            {
                OpusGlobal opus = OpusGlobal.Instance();
                if (this._grdPriceList.UltraGrid.ActiveCell != null)
                {
                    // A filter-row cell ends the delete at once. Any other active cell adds its
                    // row to the selection.
                    if (this._grdPriceList.UltraGrid.ActiveCell.Row.GetType().Name == typeof(UltraGridFilterRow).Name)
                    {
                        return;
                    }
                    this._grdPriceList.UltraGrid.ActiveCell.Row.Selected = true;
                }
                if (this._grdPriceList.UltraGrid.Selected.Rows.Count == 0)
                {
                    return;
                }
                // With one row, a single treatment-count query decides the warning. With several
                // rows, every selected row is queried and one warning covers them all.
                if (this._grdPriceList.UltraGrid.Selected.Rows.Count == 1)
                {
                    if (opus.MainWebService.GetTreatmentCountForPriceGUID((Guid)this._grdPriceList.UltraGrid.Selected.Rows[0].Cells["PriceGUID"].Value) != 0)
                    {
                        string message = OPUS.UI.Main.Properties.Resources.frmPriceList_ConnectedToTreatment.Replace(@"\n", "\n");
                        if (UserMessage.ShowQuestion(this.FrmPriceList, message) != DialogResult.Yes)
                        {
                            return;
                        }
                    }
                }
                else
                {
                    bool connectedToTreatment = false;
                    foreach (UltraGridRow row in this._grdPriceList.UltraGrid.Selected.Rows)
                    {
                        if (opus.MainWebService.GetTreatmentCountForPriceGUID((Guid)row.Cells["PriceGUID"].Value) != 0)
                        {
                            connectedToTreatment = true;
                        }
                    }
                    if (connectedToTreatment)
                    {
                        string question = OPUS.UI.Main.Properties.Resources.frmPriceList_ConnectedToTreatment.Replace(@"\n", "\n");
                        if (UserMessage.ShowQuestion(this.FrmPriceList, question) != DialogResult.Yes)
                        {
                            return;
                        }
                    }
                }
                // Reaching this point always leads to a count confirmation, with {0} in the
                // resource replaced by the number of selected rows.
                string messageToDisplay = OPUS.UI.Main.Properties.Resources.UltraGrid_DeleteRowsPrompt.ToString();
                int selectedCount = this._grdPriceList.UltraGrid.Selected.Rows.Count;
                messageToDisplay = string.Format(messageToDisplay, selectedCount.ToString());
                if (UserMessage.ShowQuestion(this.FrmPriceList, messageToDisplay) == DialogResult.Yes)
                {
                    int index = 0;
                    // Rows are copied into an array before deleting because deleting changes the
                    // Selected collection. Delete(false) skips the grid's own prompt.
                    UltraGridRow[] rowArray = new UltraGridRow[this._grdPriceList.UltraGrid.Selected.Rows.Count];
                    foreach (UltraGridRow selectedRow in this._grdPriceList.UltraGrid.Selected.Rows)
                    {
                        rowArray[index++] = selectedRow;
                    }
                    foreach (UltraGridRow rowToDelete in rowArray)
                    {
                        rowToDelete.Delete(false);
                    }
                    // Deletions are saved right away rather than waiting for CmdSave. The modified
                    // flag is cleared only when the save succeeds.
                    if (this._priceListData.Save())
                    {
                        this.FrmPriceList.SetModified_PriceList(false);
                    }
                }
            }
            catch (Exception exception)
            {
                // Any failure in the queries, the deletes or the save shows the delete-constraint
                // message instead of the exception text.
                Trace.WriteLine("Exception: " + exception.Message);
                string errorMessage = OPUS.UI.Main.Properties.Resources.frmPriceList_DeleteConstraintErrorMessage.Replace(@"\n", "\n");
                UserMessage.ShowError(this.FrmPriceList, errorMessage);
            }
        }

        public bool CheckRow()
        {
            try
            {
                // A row whose Groups include a surface-related code must have surfaces. When
                // Groups is filled, Surfaces is empty and IsSurfaceRelated holds for any code in
                // the Groups Tag, the user is warned, sent to the surface picker and false is
                // returned; otherwise true. Errors, such as no active row, go to HandleError and
                // return false.
                UltraGridCell cell = this._grdPriceList.UltraGrid.ActiveRow.Cells["TreatmentCodeView"];
                if (((cell != null) && (cell.Text != "")) && (this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfacesView"].Text == ""))
                {
                    ArrayList tag = (ArrayList)cell.Tag;
                    bool hasSurfaceRelatedGroup = false;
                    foreach (TreatmentCodeItem item in tag)
                    {
                        if (this._priceListData.IsSurfaceRelated(item.treatmentCodeID))
                        {
                            hasSurfaceRelatedGroup = true;
                            break;
                        }
                    }
                    if (hasSurfaceRelatedGroup)
                    {
                        string message = OPUS.UI.Main.Properties.Resources.frmPriceList_MustEnterSurfacePrompt;
                        UserMessage.ShowWarning(this.FrmPriceList, message);
                        // Setting ActiveCell passes through BeforeCellActivate, which stores the
                        // Surfaces cell in _activeCell. HandleSurfacePickerClick reads that field,
                        // so these two lines must stay in this order.
                        this._grdPriceList.UltraGrid.ActiveCell = this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfacesView"];
                        this.HandleSurfacePickerClick();
                        return false;
                    }
                    return true;
                }
                return true;
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
            return false;
        }

        public bool CheckRows()
        {
            // Skips deleted rows, rows with no Groups text and rows that already have surfaces,
            // and applies to the rest the same surface-related test as CheckRow.
            foreach (UltraGridRow row in this._grdPriceList.UltraGrid.Rows)
            {
                if (!row.IsDeleted && (row.Cells["TreatmentCodeView"].Text != ""))
                {
                    if (row.Cells["ValidSurfacesView"].Text != "")
                    {
                        continue;
                    }
                    ArrayList tag = (ArrayList)row.Cells["TreatmentCodeView"].Tag;
                    bool hasSurfaceRelatedGroup = false;
                    foreach (TreatmentCodeItem item in tag)
                    {
                        if (this._priceListData.IsSurfaceRelated(item.treatmentCodeID))
                        {
                            hasSurfaceRelatedGroup = true;
                            break;
                        }
                    }
                    if (hasSurfaceRelatedGroup)
                    {
                        string message = OPUS.UI.Main.Properties.Resources.frmPriceList_MustEnterSurfacePrompt;
                        UserMessage.ShowWarning(this.FrmPriceList, message);
                        // The row's Surfaces cell is made active before the picker opens, because
                        // the picker edits _activeCell, which BeforeCellActivate sets from this
                        // assignment.
                        this._grdPriceList.UltraGrid.ActiveCell = row.Cells["ValidSurfacesView"];
                        this.HandleSurfacePickerClick();
                        return false;
                    }
                    return true;
                }
            }
            return true;
        }

        public override void Display()
        {
            // The form is shown modeless; all further work happens in the event handlers wired
            // during Initialize.
            this.FrmPriceList.Show();
        }

        public void HandleSurfacePicker()
        {
            // The gate is closed before unchecking, so resetting the boxes for the next use
            // doesn't remove flags from the cell just edited. It stays closed until
            // HandleSurfacePickerClick opens it again.
            this._canFireCheckedEvent = false;
            foreach (int checkedIndex in this._frmSurfacePicker.SurfacePickerCheckedListBox.CheckedIndices)
            {
                this._frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(checkedIndex, false);
            }
            this._frmSurfacePicker.SurfacePickerCheckedListBox.ClearSelected();
            // The dialog is hidden, not closed, so the same instance is reused for the next edit.
            this._frmSurfacePicker.Hide();
        }

        public void HandleGroups()
        {
            // Closing the gate first keeps the unchecking of all four lists from removing codes
            // from the edited cell's Tag and from the data layer.
            this._canFireCheckedEvent = false;
            foreach (int checkedIndex in this._frmGroups.SurfaceRelatedListBox.CheckedIndices)
            {
                this._frmGroups.SurfaceRelatedListBox.SetItemChecked(checkedIndex, false);
            }
            foreach (int checkedIndex in this._frmGroups.NonSurfaceRelatedListBox.CheckedIndices)
            {
                this._frmGroups.NonSurfaceRelatedListBox.SetItemChecked(checkedIndex, false);
            }
            foreach (int checkedIndex in this._frmGroups.OtherCategoryListBox.CheckedIndices)
            {
                this._frmGroups.OtherCategoryListBox.SetItemChecked(checkedIndex, false);
            }
            foreach (int checkedIndex in this._frmGroups.OrthoCategoryListBox.CheckedIndices)
            {
                this._frmGroups.OrthoCategoryListBox.SetItemChecked(checkedIndex, false);
            }
            this._frmGroups.SurfaceRelatedListBox.ClearSelected();
            this._frmGroups.NonSurfaceRelatedListBox.ClearSelected();
            this._frmGroups.OtherCategoryListBox.ClearSelected();
            this._frmGroups.OrthoCategoryListBox.ClearSelected();
            this._frmGroups.Hide();
        }

        public void HandleSurfacePickerClick()
        {
            // Pre-checks the boxes from the active cell's SurfacePickerTypes Tag while the gate is
            // closed, then opens the gate and shows the dialog modally. From then on each box
            // change updates the cell through SurfacePickerCheckedListBox_ItemCheck. The Tag is
            // the value that InitializeRow stores for rows with a surface-related code.
            this._canFireCheckedEvent = false;
            this._frmSurfacePicker.SurfacePickerCheckedListBox.ClearSelected();
            SurfacePickerTypes tag = (SurfacePickerTypes)this._activeCell.Tag;
            this._activeCell.GetUIElement();
            // Flags map to box indexes; for example, a Tag of One and Four checks boxes 0 and 3.
            if ((tag & SurfacePickerTypes.One) != 0)
            {
                this._frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(0, true);
            }
            if ((tag & SurfacePickerTypes.Two) != 0)
            {
                this._frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(1, true);
            }
            if ((tag & SurfacePickerTypes.Three) != 0)
            {
                this._frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(2, true);
            }
            if ((tag & SurfacePickerTypes.Four) != 0)
            {
                this._frmSurfacePicker.SurfacePickerCheckedListBox.SetItemChecked(3, true);
            }
            this._canFireCheckedEvent = true;
            this._frmSurfacePicker.ShowDialog();
        }

        public void HandleTreatmentCodeClick()
        {
            // Checks each code of the cell's Tag in whichever of the four lists contains it. The
            // break leaves only the inner loop, so a code found in several lists is checked in
            // each. The checks are made with the gate closed, and the modal dialog then edits the
            // cell directly.
            this._canFireCheckedEvent = false;
            ArrayList tag = (ArrayList)this._activeCell.Tag;
            this._activeCell.GetUIElement();
            foreach (TreatmentCodeItem item in tag)
            {
                int listIndex;
                TreatmentCodeItem listItem;
                for (listIndex = 0; listIndex < this._frmGroups.SurfaceRelatedListBox.Items.Count; listIndex++)
                {
                    listItem = (TreatmentCodeItem)this._frmGroups.SurfaceRelatedListBox.Items[listIndex];
                    if (item.treatmentCodeID == listItem.treatmentCodeID)
                    {
                        this._frmGroups.SurfaceRelatedListBox.SetItemChecked(listIndex, true);
                        break;
                    }
                }
                for (listIndex = 0; listIndex < this._frmGroups.NonSurfaceRelatedListBox.Items.Count; listIndex++)
                {
                    listItem = (TreatmentCodeItem)this._frmGroups.NonSurfaceRelatedListBox.Items[listIndex];
                    if (item.treatmentCodeID == listItem.treatmentCodeID)
                    {
                        this._frmGroups.NonSurfaceRelatedListBox.SetItemChecked(listIndex, true);
                        break;
                    }
                }
                for (listIndex = 0; listIndex < this._frmGroups.OtherCategoryListBox.Items.Count; listIndex++)
                {
                    listItem = (TreatmentCodeItem)this._frmGroups.OtherCategoryListBox.Items[listIndex];
                    if (item.treatmentCodeID == listItem.treatmentCodeID)
                    {
                        this._frmGroups.OtherCategoryListBox.SetItemChecked(listIndex, true);
                        break;
                    }
                }
                for (listIndex = 0; listIndex < this._frmGroups.OrthoCategoryListBox.Items.Count; listIndex++)
                {
                    listItem = (TreatmentCodeItem)this._frmGroups.OrthoCategoryListBox.Items[listIndex];
                    if (item.treatmentCodeID == listItem.treatmentCodeID)
                    {
                        this._frmGroups.OrthoCategoryListBox.SetItemChecked(listIndex, true);
                        break;
                    }
                }
            }
            this._canFireCheckedEvent = true;
            this._frmGroups.ShowDialog();
        }

        private void _grdPriceList_AfterRowInsert(object sender, RowEventArgs e)
        {
            OPUS.UI.General.UserMessage.ShowInformation(this.FrmPriceList, "_grdPriceList_AfterRowInsert");
            this._grdPriceList.UltraGrid.ActiveCell = this._grdPriceList.UltraGrid.Rows[this._grdPriceList.UltraGrid.Rows.Count - 1].Cells["TreatmentCodeView"];
            this.HandleTreatmentCodeClick();
        }

        private void _grdPriceList_ClickCellButton(object sender, CellEventArgs e)
        {
            // The choice is made from _activeCell rather than e.Cell; BeforeCellActivate keeps
            // _activeCell current.
            if (this._activeCell.Column.ToString() == "TreatmentCodeView")
            {
                this.HandleTreatmentCodeClick();
            }
            else if (this._activeCell.Column.ToString() == "ValidSurfacesView")
            {
                this.HandleSurfacePickerClick();
            }
        }

        private void _grdPriceList_InitializeRow(object sender, InitializeRowEventArgs e)
        {
            try
            {
                // Runs for each bound row and for the rows that InitLastRow passes in. It rebuilds
                // the row's treatment-code list from its PriceGUID and stores that ArrayList in
                // the Groups cell's Tag, which the pickers and the surface checks read.
                string priceGUID = "";
                ArrayList treatmentCodes = new ArrayList();
                priceGUID = e.Row.Cells["PriceGUID"].Value.ToString();
                this._priceListData.SetValuesForViewColumn(ref treatmentCodes, priceGUID);
                // While a filter is being applied, GetTextForCell also receives the selected
                // filter text.
                if (this._isFiltering)
                {
                    e.Row.Cells["TreatmentCodeView"].Value = this._priceListData.GetTextForCell(ref treatmentCodes, this._selText);
                }
                else
                {
                    e.Row.Cells["TreatmentCodeView"].Value = this._priceListData.GetTextForCell(ref treatmentCodes);
                }
                e.Row.Cells["TreatmentCodeView"].Tag = treatmentCodes;
                UltraGridCell cell = e.Row.Cells["TreatmentCodeView"];
                bool hasSurfaceRelatedGroup = false;
                if (cell != null)
                {
                    foreach (TreatmentCodeItem item in (ArrayList)cell.Tag)
                    {
                        if (this._priceListData.IsSurfaceRelated(item.treatmentCodeID))
                        {
                            hasSurfaceRelatedGroup = true;
                            break;
                        }
                    }
                }
                // A row without a surface-related code gets a read-only Surfaces cell and no
                // surfaces Tag, and the method returns before reading ValidSurfaces.
                if (!hasSurfaceRelatedGroup)
                {
                    e.Row.Cells["ValidSurfacesView"].Activation = Activation.NoEdit;
                    return;
                }
                // ValidSurfaces is unboxed as a byte, so the column must hold a byte; DBNull or
                // another type throws and the error is shown for this row. The flags become the
                // Surfaces text and its Tag.
                SurfacePickerTypes types = (SurfacePickerTypes)(byte)e.Row.Cells["ValidSurfaces"].Value;
                e.Row.Cells["ValidSurfacesView"].Value = this.GetNewSurfaceViewValue(ref types);
                e.Row.Cells["ValidSurfacesView"].Tag = types;
            }
            catch (Exception exception)
            {
                // Errors are shown in a message box for each row, and the handler returns normally
                // so binding goes on.
                OPUS.UI.General.UserMessage.ShowError(this.FrmPriceList, exception.Message);
            }
        }

        private void NonSurfaceRelatedListBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
        }

        private void CheckedListBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            try
            {
                // Acts only on user changes while a picker is open. ItemCheck is raised before the
                // box changes, so e.NewValue is the state being set. The Tag list and the data
                // layer's links are updated together.
                if ((this._activeCell != null) && this._canFireCheckedEvent)
                {
                    TreatmentCodeItem item = (TreatmentCodeItem)((OpusCheckedListBox)sender).Items[e.Index];
                    ArrayList tag = (ArrayList)this._activeCell.Tag;
                    if (e.NewValue == CheckState.Checked)
                    {
                        // A checked code is added as a new TreatmentCodeItem tied to this row's
                        // PriceGUID. The list is re-sorted, which requires TreatmentCodeItem to be
                        // comparable, and the link is inserted in the data layer.
                        TreatmentCodeItem newItem = new TreatmentCodeItem();
                        newItem.treatmentCodeID = item.treatmentCodeID;
                        newItem.priceGUID = this._activeCell.Row.Cells["PriceGUID"].Value.ToString();
                        newItem.itemName = item.itemName;
                        tag.Add(newItem);
                        tag.Sort();
                        this._priceListData.InsertTreatmentCodeItem(newItem.priceGUID, newItem.treatmentCodeID);
                        UltraGridCell surfacesCell = this._activeCell.Row.Cells["ValidSurfacesView"];
                        if (this._priceListData.IsSurfaceRelated(newItem.treatmentCodeID))
                        {
                            surfacesCell.Activation = Activation.AllowEdit;
                        }
                        else
                        {
                            surfacesCell.Activation = Activation.NoEdit;
                        }
                    }
                    else
                    {
                        // -9 means not found. An unchecked code is removed from the list and from
                        // the data layer only when it was found with a non-empty priceGUID.
                        int foundIndex = -9;
                        string priceGUID = "";
                        for (int i = 0; i < tag.Count; i++)
                        {
                            TreatmentCodeItem tagItem = (TreatmentCodeItem)tag[i];
                            if (tagItem.treatmentCodeID == item.treatmentCodeID)
                            {
                                foundIndex = i;
                                priceGUID = tagItem.priceGUID;
                                break;
                            }
                        }
                        if ((foundIndex != -9) && (priceGUID != ""))
                        {
                            tag.RemoveAt(foundIndex);
                            this._priceListData.RemoveTreatmentCodeItem(priceGUID, item.treatmentCodeID);
                        }
                    }
                    // The display text is rebuilt from the updated list, and the same list object
                    // is stored back in Tag.
                    this._activeCell.Value = this._priceListData.GetTextForCell(ref tag);
                    this._activeCell.Tag = tag;
                }
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        private void SurfacePickerCheckedListBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            try
            {
                if ((this._activeCell != null) && this._canFireCheckedEvent)
                {
                    SurfacePickerTypes tag = (SurfacePickerTypes)this._activeCell.Tag;
                    if (e.NewValue == CheckState.Checked)
                    {
                        // Checking ORs in the flag that belongs to the box index.
                        switch (e.Index)
                        {
                            case 0:
                                tag |= SurfacePickerTypes.One;
                                break;

                            case 1:
                                tag |= SurfacePickerTypes.Two;
                                break;

                            case 2:
                                tag |= SurfacePickerTypes.Three;
                                break;

                            case 3:
                                tag |= SurfacePickerTypes.Four;
                                break;
                        }
                    }
                    else
                    {
                        // Unchecking XORs the flag, which clears it when it is set; for example,
                        // One and Three with box 2 unchecked becomes One.
                        switch (e.Index)
                        {
                            case 0:
                                tag ^= SurfacePickerTypes.One;
                                break;

                            case 1:
                                tag ^= SurfacePickerTypes.Two;
                                break;

                            case 2:
                                tag ^= SurfacePickerTypes.Three;
                                break;

                            case 3:
                                tag ^= SurfacePickerTypes.Four;
                                break;
                        }
                    }
                    // Three places are kept in step: the visible Surfaces text, the cell Tag and
                    // the ValidSurfaces byte column that is stored with the row.
                    this._activeCell.Value = this.GetNewSurfaceViewValue(ref tag);
                    this._activeCell.Tag = tag;
                    this._activeCell.Row.Cells["ValidSurfaces"].Value = (byte)tag;
                }
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        private void CmdNew_Click(object sender, EventArgs e)
        {
            try
            {
                // Column filters are captured before the modal frmPrices dialog, since
                // selectPriceList below reloads and rebinds the grid.
                object[] all = this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].ColumnFilters.All;
                new frmPrices(true).ShowDialog();
                // Treatment-code links are fetched again with Guid.Empty and -1 and merged into
                // the local lnkPriceTreatmentCode table before the list is reloaded.
                DataSet link = OpusGlobal.Instance().MainWebService.GetlnkPriceTreatmentCode(Guid.Empty, -1);
                this._priceListData.PricesTables.Tables["lnkPriceTreatmentCode"].Merge(link.Tables["lnkPriceTreatmentCode"]);
                this.selectPriceList(this._priceListData.SelectedPriceListGUID);
                IEnumerator enumerator = all.GetEnumerator();
                ColumnFilter filter = null;
                int columnIndex = 0;
                // Filters are restored by position as in ShowFormPrices; sorting is not captured
                // or restored here.
                while (enumerator.MoveNext())
                {
                    filter = (ColumnFilter)enumerator.Current;
                    for (int i = 0; i < filter.FilterConditions.Count; i++)
                    {
                        this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].ColumnFilters[columnIndex].FilterConditions.Add((FilterCondition)filter.FilterConditions[i].Clone());
                    }
                    columnIndex++;
                }
                this._grdPriceList.Focus();
            }
            catch (Exception exception)
            {
                this.HandleError(exception, "Error creating new pricerow.");
            }
        }

        private void gridPriceList_FilterRow(object sender, FilterRowEventArgs e)
        {
            if (this._rowFilterOffset != -1 && e.Row.Index >= this._rowFilterOffset)
            {
                e.RowFilteredOut = false;
            }
        }

        private void CmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                // Rows still being edited are committed first, after the surface check, so the
                // save includes them.
                this.endGridEditMode();
                if (this._priceListData.Save())
                {
                    this.FrmPriceList.SetModified_PriceList(false);
                }
                // After saving, the Groups and Surfaces view cells of the last rows are rebuilt.
                this.InitLastRow();
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        private void endGridEditMode()
        {
            // Finds the activated top-level row. grdPriceList_BeforeRowDeactivate runs the surface
            // prompt for it, and Update then writes its edits to the DataTable.
            for (int i = 0; i < this._grdPriceList.UltraGrid.Rows.Count; i++)
            {
                if (this._grdPriceList.UltraGrid.Rows[i].Activated)
                {
                    this.grdPriceList_BeforeRowDeactivate();
                    this._grdPriceList.UltraGrid.Rows[i].Update();
                }
            }
        }

        private void CmdClose_Click(object sender, EventArgs e)
        {
            this.FrmPriceList.Close();
        }

        /// <summary>
        /// _deleteHandled is only true during DeleteRows, which lets rowToDelete.Delete pass
        /// BeforeRowsDeleted. An exception inside is caught in DeleteRows, so the flag is reset.
        /// </summary>
        private void CmdDelete_Click(object sender, EventArgs e)
        {
            this._deleteHandled = true;
            this.DeleteRows();
            this._deleteHandled = false;
        }

        private void CmdSearch_Click(object sender, EventArgs e)
        {
            this._grdPriceList.ShowSearch();
        }

        private void CmdUndo_Click(object sender, EventArgs e)
        {
            try
            {
                ArrayList list = new ArrayList();
                foreach (UltraGridRow row in this.FrmPriceList.GrdPriceLists.UltraGrid.Rows)
                {
                    if (!row.IsFilteredOut)
                    {
                        list.Add((int)row.Cells["PricesID"].Value);
                    }
                }
                StringBuilder builder = new StringBuilder("PricesID = ");
                for (int i = 0; i < list.Count; i++)
                {
                    builder.Append(list[i].ToString());
                    if (i < (list.Count - 1))
                    {
                        builder.Append(" OR PricesID = ");
                    }
                }
                this._priceListData.PriceContainer.Tables[0].Select(builder.ToString());
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        private void CmdRedo_Click(object sender, EventArgs e)
        {
        }

        protected void _frmGroupsCmdOk_Click(object sender, EventArgs e)
        {
            // OK and Cancel both lead here, since the group edits were already applied while the
            // dialog was open.
            this.HandleGroups();
        }

        protected void _frmGroupsCmdCancel_Click(object sender, EventArgs e)
        {
            this.HandleGroups();
        }

        protected void _frmSurfacePickerCmdOk_Click(object sender, EventArgs e)
        {
            this.HandleSurfacePicker();
        }

        protected void _frmSurfacePickerCmdCancel_Click(object sender, EventArgs e)
        {
            this.HandleSurfacePicker();
        }

        private void _frmGroups_Closing(object sender, CancelEventArgs e)
        {
            // The window close is cancelled so the dialog instance survives; HandleGroups then
            // clears and hides it, as OK and Cancel do.
            e.Cancel = true;
            this.HandleGroups();
        }

        private void _frmSurfacePicker_Closing(object sender, CancelEventArgs e)
        {
            // Cancelled for the same reason as the groups dialog, so the picker instance can be
            // shown again.
            e.Cancel = true;
            this.HandleSurfacePicker();
        }

        private void InitLastRow()
        {
            // Calls the InitializeRow handler directly for the last row and, when there are more
            // than two rows, for the second-to-last too. With no rows, indexing Count - 1 throws
            // and the method returns. For 5 rows, indexes 4 and 3 are rebuilt; for 2 rows, only
            // index 1.
            InitializeRowEventArgs e = null;
            try
            {
                e = new InitializeRowEventArgs(this.FrmPriceList.GrdPriceList.UltraGrid.Rows[this.FrmPriceList.GrdPriceList.UltraGrid.Rows.Count - 1], true);
            }
            catch
            {
                return;
            }
            this._grdPriceList_InitializeRow(this.FrmPriceList.GrdPriceList, e);
            if (this.FrmPriceList.GrdPriceList.UltraGrid.Rows.Count > 2)
            {
                e = new InitializeRowEventArgs(this.FrmPriceList.GrdPriceList.UltraGrid.Rows[this.FrmPriceList.GrdPriceList.UltraGrid.Rows.Count - 2], true);
                this._grdPriceList_InitializeRow(this.FrmPriceList.GrdPriceList, e);
            }
        }

        private void _grdPriceList_BeforeCellActivate(object sender, CancelableCellEventArgs e)
        {
            // Cells of the filter row are ignored and never become _activeCell.
            if (!e.Cell.Row.IsFilterRow)
            {
                // A Surfaces cell can be entered only when the row has a surface-related code.
                // Otherwise the cell is made read-only and activation is cancelled, which leaves
                // _activeCell unchanged.
                if (e.Cell.Column.ToString() == "ValidSurfacesView")
                {
                    UltraGridCell cell = e.Cell.Row.Cells["TreatmentCodeView"];
                    bool hasSurfaceRelatedGroup = false;
                    if (cell != null)
                    {
                        foreach (TreatmentCodeItem item in (ArrayList)cell.Tag)
                        {
                            if (this._priceListData.IsSurfaceRelated(item.treatmentCodeID))
                            {
                                hasSurfaceRelatedGroup = true;
                                break;
                            }
                        }
                    }
                    if (!hasSurfaceRelatedGroup)
                    {
                        e.Cell.Activation = Activation.NoEdit;
                        e.Cancel = true;
                        return;
                    }
                }
                // Leaving an empty Surfaces cell for Rate1 is refused when a code in the row is
                // surface-related. A fixed English warning is shown, activation is cancelled and
                // the picker opens on the Surfaces cell; other target columns are not tested here.
                if (((this._activeCell != null) && (e.Cell.Column.ToString() == "Rate1")) && ((this._activeCell.Column.ToString() == "ValidSurfacesView") && (this._activeCell.Text == "")))
                {
                    UltraGridCell cell = this._activeCell.Row.Cells["TreatmentCodeView"];
                    bool hasSurfaceRelatedGroup = false;
                    if (cell != null)
                    {
                        foreach (TreatmentCodeItem item in (ArrayList)cell.Tag)
                        {
                            if (this._priceListData.IsSurfaceRelated(item.treatmentCodeID))
                            {
                                hasSurfaceRelatedGroup = true;
                                break;
                            }
                        }
                        if (hasSurfaceRelatedGroup)
                        {
                            string message = "You must enter value for surfaces since one or more surfacerelated values exists in column Groups";
                            UserMessage.ShowWarning(this.FrmPriceList, message);
                            e.Cancel = true;
                            // Assigning ActiveCell inside this handler runs the handler again for
                            // the Surfaces cell, which passes and becomes _activeCell before the
                            // picker reads it.
                            this._grdPriceList.UltraGrid.ActiveCell = cell.Row.Cells["ValidSurfacesView"];
                            this.HandleSurfacePickerClick();
                            return;
                        }
                    }
                }
                // Every other activation outside the filter row is recorded for the pickers and
                // key handlers.
                this._activeCell = e.Cell;
            }
        }

        private void _grdPriceList_BeforeExitEditMode(object sender, BeforeExitEditModeEventArgs e)
        {
            // Leaving edit mode in the filter row is left entirely to the grid.
            if (this._grdPriceList.UltraGrid.ActiveRow.IsFilterRow)
            {
                return;
            }
            if (((this._activeCell != null) && this._activeCell.CanEnterEditMode) && this._activeCell.IsInEditMode)
            {
                try
                {
                    // The selected text is kept for SetFilter. Editors without selectable text
                    // leave the previous value, and NotSupportedException resets it to empty.
                    if ((this._activeCell.EditorResolved != null) && this._activeCell.EditorResolved.SupportsSelectableText)
                    {
                        this._selText = this._activeCell.SelText;
                    }
                }
                catch (NotSupportedException)
                {
                    this._selText = "";
                }
                // Commas in rate text become points before parsing. decimal.Parse with a format
                // provider uses the number separators, and a new NumberFormatInfo uses a point as
                // its decimal separator, so "12,50" becomes "12.50" and is stored as 12.50. Empty
                // text leaves the value as it is.
                if (this._activeCell.Column.ToString().StartsWith("Rate"))
                {
                    string rateText = this._grdPriceList.UltraGrid.ActiveCell.Text.ToString().Replace(",", ".");
                    if ((rateText != null) && (rateText != ""))
                    {
                        decimal rate = decimal.Parse(rateText, this.currencyFormatInfo);
                        this._activeCell.Value = rate;
                    }
                }
            }
        }

        private void CmdFilter_Click(object sender, EventArgs e)
        {
            // Clears every column filter of the lower grid, including criteria typed in the filter
            // row.
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
        }

        private void CmdFilterLists_Click(object sender, EventArgs e)
        {
            // Switches the upper grid between active lists only and all lists. Clearing removes
            // every filter on that band, not only the Active one.
            if (this._grdPriceLists.UltraGrid.DisplayLayout.Bands[0].ColumnFilters["Active"].FilterConditions.Count > 0)
            {
                this._grdPriceLists.UltraGrid.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
            }
            else
            {
                this._grdPriceLists.UltraGrid.DisplayLayout.Bands[0].ColumnFilters["Active"].FilterConditions.Add(FilterComparisionOperator.Equals, true);
            }
        }

        public void RemoveFilter()
        {
            // The grid is unbound while the data layer drops its filter, then bound to the table's
            // DefaultView rather than the table, and both dropdowns are attached to the new band
            // again.
            this._grdPriceList.UltraGrid.DataSource = null;
            this._priceListData.RemoveFilter();
            this._grdPriceList.UltraGrid.DataSource = this._priceListData.PriceContainer.Tables[0].DefaultView;
            this.ConfigureVATDropDown();
            this.ConfigurePriceGroupsDropDown();
        }

        public void SetFilter()
        {
            string newFilter = "";
            // Filtering needs an active cell and captured selected text, and only the Groups
            // column builds a filter. GetTreatmentCodeFilter turns the text into a filter string
            // and may rewrite _selText; an empty result resets the filter status instead of
            // refreshing.
            if ((this._activeCell != null) && (this._selText != ""))
            {
                this._isFiltering = true;
                string text = this._selText;
                if (this._activeCell.Column.ToString() == "TreatmentCodeView")
                {
                    newFilter = this._priceListData.GetTreatmentCodeFilter(text, ref this._selText);
                    if (newFilter != "")
                    {
                        this.RefreshDataView(newFilter);
                    }
                    else
                    {
                        this._filterStatus = FilterStatus.Normal;
                    }
                }
            }
        }

        public void RefreshDataView(string newFilter)
        {
            // _isFiltering and _selText are still set while the grid rebinds, so InitializeRow
            // builds the Groups text with the filter text; both are reset only after binding.
            this._grdPriceList.UltraGrid.DataSource = null;
            this._priceListData.RefreshDataView(newFilter);
            this._grdPriceList.UltraGrid.DataSource = this._priceListData.PriceContainer.Tables[0];
            this.ConfigurePriceGroupsDropDown();
            this.ConfigureVATDropDown();
            this._selText = "";
            this._isFiltering = false;
        }

        private void _grdPriceList_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            // The format info is rebuilt on every layout initialization, so it exists before any
            // rate edit. NumberNegativePattern 1 puts a minus sign in front of negative numbers.
            this.currencyFormatInfo = new System.Globalization.NumberFormatInfo();
            this.currencyFormatInfo.CurrencyGroupSeparator = " ";
            this.currencyFormatInfo.CurrencySymbol = "";
            this.currencyFormatInfo.CurrencyDecimalSeparator = ",";
            this.currencyFormatInfo.NumberNegativePattern = 1;
            ColumnsCollection columns = e.Layout.Bands[0].Columns;
            e.Layout.Bands[0].Layout.Override.AllowColSwapping = AllowColSwapping.NotAllowed;
            e.Layout.Bands[0].Layout.Override.AllowColMoving = AllowColMoving.NotAllowed;
            // Key and bookkeeping columns are hidden, and the VAT and price-group columns follow
            // the toolbox settings.
            columns["PriceGUID"].Hidden = true;
            columns["PricesGUID"].Hidden = true;
            columns["TS_Price"].Hidden = true;
            columns["TS_Prices"].Hidden = true;
            columns["PriceListGUID"].Hidden = true;
            columns["Business_ID"].Hidden = true;
            columns["Enterprise_ID"].Hidden = true;
            columns["PriceListName"].Hidden = true;
            columns["PriceName"].Hidden = true;
            columns["ValidSurfaces"].Hidden = true;
            columns["ValidQuantities"].Hidden = true;
            columns["PriceGUID1"].Hidden = true;
            columns["VAT_ID"].Hidden = !this.useVAT;
            columns["PriceGroup_ID"].Hidden = !this.usePriceGroup;
            columns["ActivePrice"].Hidden = true;
            // Groups and Surfaces are unbound string columns added to the band. InitializeRow
            // fills them, and both show an edit button that raises ClickCellButton.
            e.Layout.Bands[0].Columns.Add("ValidSurfacesView", "Surfaces");
            e.Layout.Bands[0].Columns.Add("TreatmentCodeView", "Groups");
            columns["ValidSurfacesView"].DataType = typeof(string);
            columns["TreatmentCodeView"].DataType = typeof(string);
            columns["TreatmentCodeView"].Style = ColumnStyle.EditButton;
            columns["ValidSurfacesView"].Style = ColumnStyle.EditButton;
            // Groups cells are NoEdit, so they cannot be typed into. Changes are made through
            // the group picker opened by the edit button or by the '/' and '*' keys.
            columns["TreatmentCodeView"].CellActivation = Activation.NoEdit;
            columns["TreatmentCodeView"].Header.VisiblePosition = 0;
            // By the VisiblePosition values set here, columns run from left: Groups, PriceCode,
            // Description, Surfaces, Rate1 to Rate4, VAT, price group. 0xc8 is a width of 200.
            columns["TreatmentCodeView"].Width = 0xc8;
            columns["ValidSurfacesView"].Header.VisiblePosition = 3;
            columns["ValidSurfacesView"].Width = 70;
            columns["PriceCode"].Header.VisiblePosition = 1;
            columns["PriceCode"].Header.Caption = this.FrmPriceList._col_Pricecode;
            columns["PriceCode"].Width = 0x49;
            // PriceCode sorts and filters with NumericTextComparer instead of the default
            // comparison.
            columns["PriceCode"].SortComparer = new NumericTextComparer();
            columns["PriceCode"].RowFilterComparer = new NumericTextComparer();
            columns["Description"].Header.VisiblePosition = 2;
            columns["Description"].Width = 250;
            columns["Description"].Header.Caption = this.FrmPriceList._col_Description;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["Description"].AutoSizeEdit = DefaultableBoolean.True;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["Rate1"].CellAppearance.TextHAlign = HAlign.Right;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["Rate2"].CellAppearance.TextHAlign = HAlign.Right;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["Rate3"].CellAppearance.TextHAlign = HAlign.Right;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["Rate4"].CellAppearance.TextHAlign = HAlign.Right;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["PriceCode"].CellAppearance.TextHAlign = HAlign.Right;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].CellAppearance.TextHAlign = HAlign.Right;
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["ValidSurfacesView"].ButtonDisplayStyle = ButtonDisplayStyle.Always;
            columns["Rate1"].Header.VisiblePosition = 4;
            columns["Rate1"].Header.Caption = this.FrmPriceList._col_Low;
            // Rates display with group separators and two decimals; for example, 1234.5 shows as
            // 1,234.50 in a culture that groups with commas.
            columns["Rate1"].Format = "####,###,####.00";
            columns["Rate1"].Width = 70;
            columns["Rate2"].Header.VisiblePosition = 5;
            columns["Rate2"].Header.Caption = this.FrmPriceList._col_Medium;
            columns["Rate2"].Format = "####,###,####.00";
            columns["Rate2"].Width = 70;
            columns["Rate3"].Header.VisiblePosition = 6;
            columns["Rate3"].Header.Caption = this.FrmPriceList._col_High;
            columns["Rate3"].Format = "####,###,####.00";
            columns["Rate3"].Width = 70;
            columns["Rate4"].Header.VisiblePosition = 7;
            columns["Rate4"].Header.Caption = this.FrmPriceList._col_Own;
            columns["Rate4"].Format = "####,###,####.00";
            columns["Rate4"].Width = 70;
            columns["VAT_ID"].Header.VisiblePosition = 8;
            columns["VAT_ID"].Header.Caption = this.FrmPriceList._col_Vat;
            // DropDownValidate limits VAT entries to values in the attached VAT dropdown.
            columns["VAT_ID"].Style = ColumnStyle.DropDownValidate;
            columns["PriceGroup_ID"].Header.VisiblePosition = 9;
            columns["PriceGroup_ID"].Header.Caption = this.FrmPriceList._col_Pricegroup;
            columns["PriceGroup_ID"].Width = 70;
            e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti;
            e.Layout.Override.AllowRowFiltering = DefaultableBoolean.True;
            e.Layout.Override.RowFilterAction = RowFilterAction.HideFilteredOutRows;
            e.Layout.Override.FilteredInCellAppearance.ForeColor = Color.DarkGreen;
            e.Layout.Override.FilteredOutCellAppearance.ForeColor = Color.DarkRed;
            e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns;
            columns["TreatmentCodeView"].Header.Caption = this.FrmPriceList._col_Groups;
            columns["ValidSurfacesView"].Header.Caption = this.FrmPriceList._col_Surface;
            columns["IsPerHour"].Header.Caption = this.FrmPriceList._col_Isperhour;
            // New rows start with IsPerHour false.
            columns["IsPerHour"].DefaultCellValue = false;
            // The default sort is the Groups text, then PriceCode, both ascending.
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].SortedColumns.Add(this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCodeView"], false);
            this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].SortedColumns.Add(this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["PriceCode"], false);
            e.Layout.Rows.FilterRow.CellAppearance.BackColor = Color.LightSkyBlue;
            e.Layout.Rows.FilterRow.CellAppearance.BackColorDisabled = Color.LightSkyBlue;
            // Scrolls the lower grid back to its first page after each layout initialization.
            this._grdPriceList.UltraGrid.PerformAction(UltraGridAction.FirstPage);
        }

        private void _grdPriceList_MouseDown(object sender, MouseEventArgs e)
        {
        }

        private void _grdPriceList_KeyUp(object sender, KeyEventArgs e)
        {
            try
            {
                // Works on _activeCell, skips the filter row and enforces length limits after the
                // key has been applied.
                if (((this._grdPriceList.UltraGrid.ActiveCell != null) && !this._grdPriceListHandledDoesNotWorkSubstitute) && !this._grdPriceList.UltraGrid.ActiveRow.IsFilterRow)
                {
                    string text = this._activeCell.Text;
                    string columnName = this._activeCell.Column.ToString();
                    if (columnName != null)
                    {
                        if (!(columnName == "PriceCode"))
                        {
                            if (columnName == "Description")
                            {
                                // Description text of 200 or more characters is cut to its first
                                // 199 (0xc7), so a 205-character entry keeps characters 0 to 198.
                                // The value is cleared before the shortened text is assigned.
                                if (this._activeCell.Text.Length >= 200)
                                {
                                    text = this._activeCell.Text.Substring(0, 0xc7);
                                    this._activeCell.Value = "";
                                    this._activeCell.Value = text;
                                }
                            }
                            else if ((((columnName == "Rate1") || (columnName == "Rate2")) || (columnName == "Rate3")) || (columnName == "Rate4"))
                            {
                                if (e.KeyCode == Keys.Oemcomma)
                                {
                                    e.Handled = false;
                                }
                                else
                                {
                                    e.Handled = true;
                                }
                            }
                        }
                        else if (this._activeCell.Text.Length >= 10)
                        {
                            // PriceCode text of 10 or more characters is cut to 10, so an
                            // 11-character code loses its last character.
                            text = this._activeCell.Text.Substring(0, 10);
                            this._activeCell.Value = "";
                            this._activeCell.Value = text;
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
            this._grdPriceListHandledDoesNotWorkSubstitute = false;
        }

        private void _grdPriceList_KeyDown(object sender, KeyEventArgs e)
        {
            if (this._activeCell != null)
            {
                // A comma keydown in a rate column is marked handled.
                if (this._activeCell.Column.ToString().StartsWith("Rate") && (e.KeyCode == Keys.Oemcomma))
                {
                    e.Handled = true;
                }
                if (this._grdPriceList.UltraGrid.ActiveCell == null)
                {
                    return;
                }
                string columnName = this._grdPriceList.UltraGrid.ActiveCell.Column.ToString();
                // KeyData includes modifiers, so only the plain OemQuestion key and the numpad
                // Multiply key open the picker for the Groups or Surfaces column.
                switch (e.KeyData)
                {
                    case Keys.OemQuestion:
                        if (columnName == "TreatmentCodeView")
                        {
                            this.HandleTreatmentCodeClick();
                        }
                        else if (columnName == "ValidSurfacesView")
                        {
                            this.HandleSurfacePickerClick();
                        }
                        break;

                    case Keys.Multiply:
                        if (columnName == "TreatmentCodeView")
                        {
                            this.HandleTreatmentCodeClick();
                        }
                        else if (columnName == "ValidSurfacesView")
                        {
                            this.HandleSurfacePickerClick();
                        }
                        break;
                }
            }
        }

        private void _grdPriceList_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Backspace always passes. Rate columns accept digits, point, comma and minus and
            // reject any other character. The Surfaces column consumes every key, and all other
            // columns are not filtered.
            if (e.KeyChar != '\b')
            {
                if (this._grdPriceList.UltraGrid.ActiveCell != null)
                {
                    string key = this._grdPriceList.UltraGrid.ActiveCell.Column.Key;
                    if (key != null)
                    {
                        if (((key != "Rate1") && (key != "Rate2")) && ((key != "Rate3") && (key != "Rate4")))
                        {
                            if (key == "ValidSurfacesView")
                            {
                                // Digits 1 to 4 add the matching flag through formatSurfaceText
                                // instead of being typed. Any other key except tab, '*' and
                                // apostrophe shows the digits-only warning.
                                if (((e.KeyChar == '1') || (e.KeyChar == '2')) || ((e.KeyChar == '3') || (e.KeyChar == '4')))
                                {
                                    this.formatSurfaceText(e.KeyChar);
                                    e.Handled = true;
                                }
                                else if (((e.KeyChar != '\t') && (e.KeyChar != '*')) && (e.KeyChar != '\''))
                                {
                                    e.Handled = true;
                                    string text = OPUS.UI.Main.Properties.Resources.frmPriceList_OnlyDigitsAllowed;
                                    UserMessage.ShowWarning(this.FrmPriceList, text);
                                }
                                e.Handled = true;
                            }
                        }
                        else if ((char.IsDigit(e.KeyChar) || (e.KeyChar == '.')) || ((e.KeyChar == ',') || (e.KeyChar == '-')))
                        {
                            this._priceListKeyPressChar = e.KeyChar;
                            // Each accepted keystroke in a rate column sets the row's ActivePrice
                            // to 1.
                            this._grdPriceList.UltraGrid.ActiveCell.Row.Cells["ActivePrice"].Value = 1;
                        }
                        else
                        {
                            e.Handled = true;
                        }
                    }
                }
            }
        }

        private void formatSurfaceText(char newDigit)
        {
            // Runs only when ValidSurfaces has a non-empty value; the text of DBNull is empty, so
            // rows without surfaces are skipped. The digit's flag is ORed in and never removed, so
            // typing 2 on "1, 3" gives "1, 2, 3", and typing 2 again changes nothing.
            if (this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfaces"].Value != null)
            {
                if (this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfaces"].Value.ToString() != string.Empty)
                {
                    SurfacePickerTypes tag = (SurfacePickerTypes)((byte)this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfaces"].Value);
                    switch (newDigit)
                    {
                        case '1':
                            tag |= SurfacePickerTypes.One;
                            break;

                        case '2':
                            tag |= SurfacePickerTypes.Two;
                            break;

                        case '3':
                            tag |= SurfacePickerTypes.Three;
                            break;

                        case '4':
                            tag |= SurfacePickerTypes.Four;
                            break;
                    }
                    this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfaces"].Value = tag;
                    this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfacesView"].Tag = tag;
                    this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfacesView"].Value = this.GetNewSurfaceViewValue(ref tag);
                }
            }
        }

        private void TxtShowText_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar != '\b')
            {
                if (this._activeCell != null)
                {
                    string columnName = this._activeCell.Column.ToString();
                    if ((((columnName == "Rate1") || (columnName == "Rate2")) || (columnName == "Rate3")) || (columnName == "Rate4"))
                    {
                        if (char.IsDigit(e.KeyChar) || (e.KeyChar == ','))
                        {
                            this._txtshowTextChar = e.KeyChar;
                        }
                        else
                        {
                            e.Handled = true;
                        }
                    }
                }
            }
        }

        private void CmdPrint_Click(object sender, EventArgs e)
        {
            try
            {
                DataSet printData = this.getDataSetToPrint();
                DataRow row = null;
                // Rows whose PriceCode is DBNull or empty, or whose four rates are all DBNull, are
                // left out. These rows were just added, so Delete removes them from the collection
                // at once, and i steps back to revisit the index that now holds the next row.
                for (int i = 0; i < printData.Tables["MyPricesView"].Rows.Count; i++)
                {
                    row = printData.Tables["MyPricesView"].Rows[i];
                    if (row["PriceCode"] == DBNull.Value)
                    {
                        row.Delete();
                        i--;
                    }
                    else if (row["PriceCode"].ToString() == "")
                    {
                        row.Delete();
                        i--;
                    }
                    else if ((((row["Rate1"] == DBNull.Value) && (row["Rate2"] == DBNull.Value)) && (row["Rate3"] == DBNull.Value)) && (row["Rate4"] == DBNull.Value))
                    {
                        row.Delete();
                        i--;
                    }
                }
                // AcceptChanges commits the remaining rows, so the report generator gets a table
                // with no pending changes.
                printData.AcceptChanges();
                new frmReportGenerator(printData, OPUS.UI.Main.Properties.Resources.frmNewPriceList_lblSourceList_Text, "", true, true).Show();
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        private void CmdExcel_Click(object sender, EventArgs e)
        {
            try
            {
                // Exports the lower grid to the chosen .xls file and then shows the file name in a
                // confirmation.
                SaveFileDialog dialog = new SaveFileDialog();
                dialog.Filter = "Excel(*.xls)|*.xls";
                if (dialog.ShowDialog(base.frm) == DialogResult.OK)
                {
                    string fileName = dialog.FileName;
                    UltraGridExcelExporter exporter = new UltraGridExcelExporter();
                    exporter.EndExport += new EndExportEventHandler(this.exporter_EndExport);
                    exporter.Export(this._grdPriceList.UltraGrid, fileName);
                    string text = string.Format(OPUS.UI.Main.Properties.Resources.frmPriceList_Exported, fileName);
                    UserMessage.ShowInformation(base.frm, text);
                }
            }
            catch
            {
            }
        }

        private void exporter_EndExport(object sender, EndExportEventArgs e)
        {
        }

        private void _grdPriceList_BeforeRowDeactivate(object sender, CancelEventArgs e)
        {
            try
            {
                // e.Cancel is never set, so the row change goes ahead after any surface prompt and
                // picker.
                this.grdPriceList_BeforeRowDeactivate();
            }
            catch (Exception exception)
            {
                this.HandleError(exception);
            }
        }

        private void grdPriceList_BeforeRowDeactivate()
        {
            // Applies the same surface rule as CheckRow, but the prompt and picker appear only for
            // users with Create permission on the valid-surfaces entity; without it the row is
            // left as it is. endGridEditMode also calls this before a save.
            UltraGridCell cell = this._grdPriceList.UltraGrid.ActiveRow.Cells["TreatmentCodeView"];
            if (!cell.Row.IsFilterRow)
            {
                if (((cell != null) && (cell.Text != "")) && (this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfacesView"].Text == ""))
                {
                    ArrayList tag = (ArrayList)cell.Tag;
                    bool hasSurfaceRelatedGroup = false;
                    foreach (TreatmentCodeItem item in tag)
                    {
                        if (this._priceListData.IsSurfaceRelated(item.treatmentCodeID))
                        {
                            hasSurfaceRelatedGroup = true;
                            break;
                        }
                    }
                    if (hasSurfaceRelatedGroup && OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.PricelistPricesValidSurfaces, OPUS.Main.Permission.Create))
                    {
                        string message = OPUS.UI.Main.Properties.Resources.frmPriceList_MustEnterSurfacePrompt;
                        UserMessage.ShowWarning(this.FrmPriceList, message);
                        this._grdPriceList.UltraGrid.ActiveCell = this._grdPriceList.UltraGrid.ActiveRow.Cells["ValidSurfacesView"];
                        this.HandleSurfacePickerClick();
                    }
                }
            }
        }

        private void CmdToolBox_Click(object sender, EventArgs e)
        {
            // The toolbox is modal, and each box change in it takes effect at once through
            // ToolBoxCheckBox_ItemCheck.
            this._frmPriceListToolBox.ShowDialog(this.FrmPriceList);
        }

        private void ToolBoxCheckBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            OpusGlobal opus = OpusGlobal.Instance();
            // Index 0 toggles the VAT column, and index 1 toggles the price-group column together
            // with the price-groups button. Each change is saved as a setting and kept in the
            // field that the next layout initialization reads.
            switch (e.Index)
            {
                case 0:
                    if (e.NewValue == CheckState.Checked)
                    {
                        this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["VAT_ID"].Hidden = false;
                        opus.Setting.SaveSetting((int)SettingsGroup.priceListToolbox, (byte)SettingsType.useVAT, true);
                        this.useVAT = true;
                    }
                    else
                    {
                        this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["VAT_ID"].Hidden = true;
                        opus.Setting.SaveSetting((int)SettingsGroup.priceListToolbox, (byte)SettingsType.useVAT, false);
                        this.useVAT = false;
                    }
                    break;

                case 1:
                    if (e.NewValue == CheckState.Checked)
                    {
                        this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["PriceGroup_ID"].Hidden = false;
                        opus.Setting.SaveSetting((int)SettingsGroup.priceListToolbox, (byte)SettingsType.usePriceGroup, true);
                        this.usePriceGroup = true;
                        this.FrmPriceList.cmdPriceGroups.Enabled = true;
                    }
                    else
                    {
                        this._grdPriceList.UltraGrid.DisplayLayout.Bands[0].Columns["PriceGroup_ID"].Hidden = true;
                        opus.Setting.SaveSetting((int)SettingsGroup.priceListToolbox, (byte)SettingsType.usePriceGroup, false);
                        this.usePriceGroup = false;
                        this.FrmPriceList.cmdPriceGroups.Enabled = false;
                    }
                    break;
            }
        }

        private void _grdPriceLists_AfterRowActivate(object sender, EventArgs e)
        {
            // The selected list GUID is recorded first. Pending price edits bring up a save
            // question: Yes saves, and No rejects only the lnkPriceTreatmentCode changes, since
            // the price rows are replaced anyway when selectPriceList loads the new list.
            Guid priceListGUID = (Guid)this._grdPriceLists.UltraGrid.ActiveRow.Cells["PriceListGUID"].Value;
            this._priceListData.SelectedPriceListGUID = priceListGUID;
            if (this._priceListData.PriceContainer.HasChanges())
            {
                if (OPUS.UI.General.UserMessage.ShowQuestion(OPUS.UI.General.Properties.Resources.ResText_SaveChanges) == DialogResult.Yes)
                {
                    this.Save_PriceList();
                }
                else
                {
                    this._priceListData.PricesTables.Tables["lnkPriceTreatmentCode"].RejectChanges();
                }
            }
            this.selectPriceList(priceListGUID);
        }

        private void selectPriceList(Guid priceListGUID)
        {
            // PriceContainer is replaced by the web service's view for this list. The grid is
            // unbound and bound again so InitializeLayout and InitializeRow run on the new data.
            this._priceListData.PriceContainer = OpusGlobal.Instance().MainWebService.GetPriceListViewByPriceListId(priceListGUID);
            this._grdPriceList.UltraGrid.DataSource = null;
            this._grdPriceList.UltraGrid.DataSource = this._priceListData.PriceContainer.Tables[0];
            this.ConfigurePriceGroupsDropDown();
            this.ConfigureVATDropDown();
            this._selText = "";
            // The caption comes from the upper grid's active row, so one must be active. The newly
            // loaded list starts unmodified.
            string priceListName = this._grdPriceLists.UltraGrid.ActiveRow.Cells["Name"].Value.ToString();
            this._grdPriceList.UltraGrid.Text = string.Format(this.FrmPriceList._grdPriceList_Text, priceListName);
            this.FrmPriceList.SetModified_PriceList(false);
        }

        private void _grdPriceLists_CellChange(object sender, CellEventArgs e)
        {
            // StartDate changes are ignored here. For other columns the handler detaches itself
            // while it updates rows, so nothing it changes can call it again, and it reattaches at
            // the end.
            if (e.Cell.Column.Key != "StartDate")
            {
                this._grdPriceLists.UltraGrid.CellChange -= new CellEventHandler(this._grdPriceLists_CellChange);
                // Row.Update commits the edit to the bound table right away.
                e.Cell.Row.Update();
                if (e.Cell.Column.Key == "DefaultList")
                {
                    // Turning DefaultList on clears it on every other row whose Type is "1",
                    // leaving the changed row as the only default among them. For example, with
                    // lists A and B of Type 1 and A the default, checking B sets A's DefaultList
                    // to 0 and commits A.
                    if ((bool)e.Cell.Value)
                    {
                        for (int i = 0; i < this._grdPriceLists.UltraGrid.Rows.Count; i++)
                        {
                            if ((this._grdPriceLists.UltraGrid.Rows[i].Cells["Type"].Value.ToString() == "1") && (i != e.Cell.Row.Index))
                            {
                                this._grdPriceLists.UltraGrid.Rows[i].Cells["DefaultList"].Value = 0;
                                this._grdPriceLists.UltraGrid.Rows[i].Update();
                            }
                        }
                    }
                }
                this.FrmPriceList.SetModified_PriceLists(true);
                this._grdPriceLists.UltraGrid.CellChange += new CellEventHandler(this._grdPriceLists_CellChange);
            }
        }

        private void _grdPriceList_CellChange(object sender, CellEventArgs e)
        {
            if (!this._grdPriceList.UltraGrid.ActiveRow.IsFilterRow)
            {
                this.FrmPriceList.SetModified_PriceList(true);
            }
        }

        private void Add_NewPriceList()
        {
            OpusGlobal opus = OpusGlobal.Instance();
            DataSet pricesTables = this._priceListData.PricesTables;
            DataTable table = pricesTables.Tables["PriceList"];
            // The new list row gets a fresh GUID, the dialog's name and start date, and is active,
            // Type 1 and not default. It is added locally first so it appears in GetChanges below.
            DataRow row = table.NewRow();
            Guid guid = Guid.NewGuid();
            row["PriceListGUID"] = guid;
            row["Name"] = this._newPriceListUI.NewPriceListForm.TxtName.Text;
            row["StartDate"] = this._newPriceListUI.NewPriceListForm.DtmStartDate.Value;
            row["Active"] = true;
            row["Type"] = 1;
            row["DefaultList"] = false;
            table.Rows.Add(row);
            double percentIncrease = 0.0;
            double round = 1.0;
            Guid sourcePl = Guid.Empty;
            // With a source list chosen, its GUID, percent increase and rounding are sent; without
            // one, the values stay Guid.Empty, 0 and 1.
            PriceList selectedItem = (PriceList)this._newPriceListUI.NewPriceListForm.PriceListCombo.SelectedItem;
            if (selectedItem != null)
            {
                percentIncrease = this.GetPercentIncrease();
                round = this.GetRounding();
                sourcePl = selectedItem.Guid;
            }
            // All pending changes of PricesTables, not only the new row, go to CreateNewPricelist.
            // The returned PriceList table is merged, and AcceptChanges then marks the local rows
            // unchanged.
            DataSet changes = pricesTables.GetChanges();
            DataSet newPriceList = opus.MainWebService.CreateNewPricelist(changes, sourcePl, percentIncrease, round);
            table.Merge(newPriceList.Tables["PriceList"]);
            table.AcceptChanges();
        }

        private double GetPercentIncrease()
        {
            // Empty or whitespace text gives 0. Text that double.Parse rejects under the current
            // culture shows the exception and also gives 0.
            double percentIncrease = 0.0;
            try
            {
                string text = this._newPriceListUI.NewPriceListForm.TxtPercentIncrease.Text;
                if (!string.IsNullOrWhiteSpace(text))
                {
                    percentIncrease = double.Parse(text);
                }
            }
            catch (Exception exception)
            {
                UserMessage.ShowError("Error when parsing percent increase, 0 will be used.\n\n" + exception.ToString());
            }
            return percentIncrease;
        }

        private double GetRounding()
        {
            // The default is 1. Empty text keeps 1, text that fails to parse shows an error and
            // keeps 1, and a parsed value of zero or below becomes 1, so "0" and "-5" both give 1
            // while "5" gives 5.
            double rounding = 1.0;
            try
            {
                string text = this._newPriceListUI.NewPriceListForm.TxtRounding.Text;
                if (!string.IsNullOrWhiteSpace(text))
                {
                    rounding = double.Parse(text);
                }
            }
            catch (Exception exception)
            {
                UserMessage.ShowError("Error when parsing rounding, 1 will be used.\n\n" + exception.ToString());
            }
            if (rounding <= 0.0)
            {
                rounding = 1.0;
            }
            return rounding;
        }

        private DataSet getDataSetToPrint()
        {
            // Clone copies the schema without rows. A TreatmentCodeText column is added, and
            // extended properties on the table and its columns mark hidden, checked, grouped,
            // auto-sized and auto-sorted columns and set display names for frmReportGenerator,
            // which receives this set in CmdPrint_Click.
            DataSet set = this._priceListData.PriceContainer.Clone();
            set.Tables["MyPricesView"].Columns.Add("TreatmentCodeText", typeof(string));
            set.Tables["MyPricesView"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["PriceGUID"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["TS_Price"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["Business_ID"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["Enterprise_ID"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["VAT_ID"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["PriceGroup_ID"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["ValidQuantities"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["PricesGUID"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["TS_Prices"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["PricelistGUID"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["PriceGUID1"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["ValidSurfaces"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["ActivePrice"].ExtendedProperties.Add("Hidden", true);
            set.Tables["MyPricesView"].Columns["Pricename"].ExtendedProperties.Add("Checked", false);
            set.Tables["MyPricesView"].Columns["Description"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["PriceCode"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["Rate1"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["Rate2"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["Rate3"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["Rate4"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["IsPerHour"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["TreatmentCodeText"].ExtendedProperties.Add("Checked", true);
            set.Tables["MyPricesView"].Columns["TreatmentCodeText"].ExtendedProperties.Add("GroupBy", true);
            set.Tables["MyPricesView"].Columns["Description"].ExtendedProperties.Add("AutoSize", true);
            set.Tables["MyPricesView"].Columns["PriceCode"].ExtendedProperties.Add("AutoSort", true);
            set.Tables["MyPricesView"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmRecordTexts_tabPage3_Text);
            set.Tables["MyPricesView"].Columns["PriceName"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmPriceList_grdSelector_Col_Name);
            set.Tables["MyPricesView"].Columns["Description"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmPriceList_grdPrices_Col_Description);
            set.Tables["MyPricesView"].Columns["PriceCode"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmPriceList_grdPrices_Col_Pricecode);
            set.Tables["MyPricesView"].Columns["Rate1"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.ResText_Low);
            set.Tables["MyPricesView"].Columns["Rate2"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmPriceList_grdPrices_Col_Medium);
            set.Tables["MyPricesView"].Columns["Rate3"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.ResText_High);
            set.Tables["MyPricesView"].Columns["Rate4"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmPriceList_grdPrices_Col_Own);
            set.Tables["MyPricesView"].Columns["IsPerHour"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmPriceList_grdPrices_Col_Isperhour);
            set.Tables["MyPricesView"].Columns["TreatmentCodeText"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmRecordTextGroupDropdown_FullNameCol);
            set.Tables["MyPricesView"].Columns["PricelistName"].ExtendedProperties.Add("Name", OPUS.UI.Main.Properties.Resources.frmPrices_colPriceList_Text);
            // Copies only data rows that pass the current grid filter. ItemArray fills the cloned
            // columns in order; the added TreatmentCodeText column has no entry in the array and
            // is then set from the row's Groups text.
            for (int i = 0; i < this._grdPriceList.UltraGrid.Rows.Count; i++)
            {
                if (this._grdPriceList.UltraGrid.Rows[i].IsDataRow && !this._grdPriceList.UltraGrid.Rows[i].IsFilteredOut)
                {
                    DataRowView listObject = (DataRowView)this._grdPriceList.UltraGrid.Rows[i].ListObject;
                    set.Tables["MyPricesView"].Rows.Add(listObject.Row.ItemArray)["TreatmentCodeText"] = this._grdPriceList.UltraGrid.Rows[i].Cells["TreatmentCodeView"].Value;
                }
            }
            // TreatmentCodeText is moved to the first position once the rows are filled.
            set.Tables["MyPricesView"].Columns["TreatmentCodeText"].SetOrdinal(0);
            return set;
        }
    }
}
