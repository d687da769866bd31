/*
 * Edits prices. The left side lists prices filtered by treatment-code group, and the right side
 * edits the selected price across every price list at once. The constructor loads a catalogue into
 * _dsPrice (tables Price, TreatmentCode and VAT) and fetches the price groups. Clicking a price
 * loads _dsPriceUpdates, whose MyPricesView table has one row per price list, plus the treatments
 * linked to that price. The editor controls write their values back into each row of that table
 * that already exists in a list. Before anything is sent, UpdateRowStatus turns the RowExists
 * ticks into row states. The _loadingLocalData flag stops those write-back handlers while code
 * itself is filling the controls.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.BusinessLogic;
using System.Diagnostics;
using OPUS.Main;
using SurfaceIndex = OPUS.UI.Main.SurfacePickerTypes;

namespace OPUS.UI.Main
{
    public partial class frmPrices : frmBase
    {
        #region Private Variables

        /// <summary>
        /// Constructor flag, kept for reference. The enabled state of the price grid and group
        /// combo is set from the constructor parameter through SetSingleMode.
        /// </summary>
        private bool _singlePriceMode;
        /// <summary>
        /// Guard raised while code fills controls, so the change handlers don't copy the values
        /// being loaded back into _dsPriceUpdates. Several methods save the old value and restore
        /// it, so nested calls don't lower it too early.
        /// </summary>
        private bool _loadingLocalData;
        /// <summary>
        /// Price being edited, or Guid.Empty when none is. For a new price it holds the GUID made
        /// in CreateNew. It is used to reload after a save and is returned by ShowOpusDialog.
        /// </summary>
        private Guid _selectedPriceGUID;

        /// <summary>
        /// Read-only catalogue from GetPriceByType with the tables Price, TreatmentCode and VAT. It
        /// is reloaded after a save that added rows and after a delete.
        /// </summary>
        private DataSet _dsPrice;
        /// <summary>
        /// Editable data for the selected price: MyPricesView (one row per price list, with
        /// PricesGUID DBNull when the price is not in that list) and lnkPriceTreatmentCode. Null
        /// means there is nothing pending to save.
        /// </summary>
        private DataSet _dsPriceUpdates;
        /// <summary>
        /// Treatments linked to the selected price. btnDelete_Click counts its Treatment rows to
        /// decide which confirmation to show.
        /// </summary>
        private DataSet _dsTreatment;
        private DataSet _dsPriceGroups;

        /// <summary>
        /// Default view of the Price table, bound to gridPrices. Its RowFilter limits the grid to
        /// the group chosen in cboGroup.
        /// </summary>
        private DataView _priceView;

        /// <summary>
        /// Set only by the price-list constructor. frmPrices_Load ticks the price list whose name
        /// equals it.
        /// </summary>
        private String _priceListName;

        /// <summary>
        /// Set after a successful save or a save on close, and reported to the caller by
        /// ShowOpusDialog.
        /// </summary>
        private bool _priceUpdated;

        #endregion Private Variables

        #region Constructors

        /// <summary>
        /// Opens the form on an existing price, or on none when selectedPriceGUID is Guid.Empty.
        /// </summary>
        public frmPrices(bool singlePriceMode, Guid selectedPriceGUID)
        {
            InitializeComponent();
            // cboGroup's handler does not check this flag, but its QuickSave call does nothing
            // here because _dsPriceUpdates is still null.
            _loadingLocalData = true;
            _singlePriceMode = singlePriceMode;

            _selectedPriceGUID = selectedPriceGUID;

            OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
            List<int> selectedTypes = new List<int>();
            // The same type list is passed every time the catalogue is reloaded, after a save and
            // after a delete.
            selectedTypes.Add(1);
            selectedTypes.Add(5);
            _dsPrice = opusGlobal.MainWebService.GetPriceByType(selectedTypes);
            _dsPriceGroups = opusGlobal.MainWebService.GetPriceGroups();
            _dsPriceUpdates = null;

            // Must run before FillcboGroup so the "<empty>" entry is part of the bound view.
            AddEmptyTreatmentGroup();

            _priceView = _dsPrice.Tables["Price"].DefaultView;

            OpusSetting settings = new OpusSetting(false);

            // The Value of the priceListToolbox setting enables the VAT combo, and its Enabled
            // property enables the price-group box, which is disabled in the designer.
            bool surfaceIsVAT = (Boolean)settings.GetSetting((int)SettingsGroup.priceListToolbox, GeneralSettingProperties.Value);
            if ((Boolean)settings.GetSetting((int)SettingsGroup.priceListToolbox, GeneralSettingProperties.Enabled))
                groupBox5.Enabled = true;

            if (surfaceIsVAT)
                cboVAT.Enabled = true;

            // Binding cboGroup fires its SelectedIndexChanged, which sets the first RowFilter on
            // _priceView before the grids are built.
            FillcboGroup();
            FillcboVAT();
            FillcboPriceGroup();

            InitializeGridPrices();
            InitializeGridPriceLists();
            InitializeGridTreatment();

            // SelectGroup comes first. Changing cboGroup runs its handler, which clears the editor
            // and resets _selectedPriceGUID, so SelectPrice has to load the price afterwards.
            if (selectedPriceGUID != Guid.Empty)
            {
                SelectGroup(selectedPriceGUID);
                // selectGridRow is false here; frmPrices_Load highlights the row once the form
                // loads.
                SelectPrice(selectedPriceGUID, false);
            }

            SetSingleMode(singlePriceMode);
            _loadingLocalData = false;

            // Translate sets grid column headers, so it has to follow the grid initialisation.
            Translate();
            SetPermissions();

            gridPrices.ClearSelection();
        }

        /// <summary>
        /// Opens the form for a new price. CreateNew shows the group picker, and if nothing is
        /// picked the form opens with an empty editor.
        /// </summary>
        public frmPrices(bool singlePriceMode)
        {
            LoadPriceFormOptions(singlePriceMode);
            CreateNew();
            txtPriceCode.Focus();
        }

        /// <summary>
        /// Shared setup for the two new-price constructors. It matches the first constructor except
        /// that no price is selected and no "&lt;empty&gt;" group row is added.
        /// </summary>
        private void LoadPriceFormOptions(bool singlePriceMode)
        {
            InitializeComponent();
            _loadingLocalData = true;
            _singlePriceMode = singlePriceMode;

            _selectedPriceGUID = Guid.Empty;

            OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
            List<int> selectedTypes = new List<int>();
            selectedTypes.Add(1);
            selectedTypes.Add(5);
            _dsPrice = opusGlobal.MainWebService.GetPriceByType(selectedTypes);
            _dsPriceGroups = opusGlobal.MainWebService.GetPriceGroups();
            _dsPriceUpdates = null;

            _priceView = _dsPrice.Tables["Price"].DefaultView;

            OpusSetting settings = new OpusSetting(false);

            bool surfaceIsVAT = (Boolean)settings.GetSetting((int)SettingsGroup.priceListToolbox, GeneralSettingProperties.Value);
            if ((Boolean)settings.GetSetting((int)SettingsGroup.priceListToolbox, GeneralSettingProperties.Enabled))
                groupBox5.Enabled = true;

            if (surfaceIsVAT)
                cboVAT.Enabled = true;

            FillcboGroup();
            FillcboVAT();
            FillcboPriceGroup();

            InitializeGridPrices();
            InitializeGridPriceLists();
            InitializeGridTreatment();

            SetSingleMode(singlePriceMode);
            _loadingLocalData = false;

            gridPrices.ClearSelection();

            Translate();
            SetPermissions();
        }

        /// <summary>
        /// Opens the form on a new price for the treatment code whose FullName equals
        /// treatmentCode, with priceListName ticked when the form loads. The category panel is
        /// collapsed and the group box disabled, so only this price can be edited.
        /// </summary>
        public frmPrices(bool singlePriceMode, string treatmentCode, string priceListName)
        {
            LoadPriceFormOptions(singlePriceMode);

            // Returns null when the name is empty or not found. CreateNew(false, null) then
            // returns without creating any rows.
            TreatmentCodeItem tc = GetTreatmentCode(treatmentCode);

            CreateNew(false, tc);
            // Stored after CreateNew and used by frmPrices_Load, which runs when the form is
            // shown.
            _priceListName = priceListName;

            CollapseCategoryPanel();
            StartPosition = FormStartPosition.CenterScreen;
            groupBox2.Enabled = false;
        }

        /// <summary>
        /// Linear search of the TreatmentCode table for the first row with a non-null ID whose
        /// FullName matches. Returns null for null or empty input, or when no row matches.
        /// </summary>
        private TreatmentCodeItem GetTreatmentCode(string treatmentCode)
        {
            if (treatmentCode != null && !treatmentCode.Equals(""))
            {
                TreatmentCodeItem tc = new TreatmentCodeItem();
                foreach (DataRow dr in _dsPrice.Tables["TreatmentCode"].Rows)
                {
                    if (dr["TreatmentCodeID"] != System.DBNull.Value && dr["FullName"].Equals(treatmentCode))
                    {
                        tc.treatmentCodeID = (int)dr["TreatmentCodeID"];
                        tc.itemName = dr["FullName"].ToString();
                        return tc;
                    }
                }
            }
            return null;
        }

        #endregion Constructors

        #region Initialization

        /// <summary>
        /// Clears the grid selections. When a price is set, it also formats the price-list grid,
        /// highlights the matching price and ticks the requested price list. CreateNew sets
        /// _selectedPriceGUID, so this also runs for new prices; their GUID is not in gridPrices
        /// yet, so no row is highlighted.
        /// </summary>
        private void frmPrices_Load(object sender, EventArgs e)
        {
            gridTreatment.ClearSelection();
            gridPrices.ClearSelection();
            if (_selectedPriceGUID == Guid.Empty)
                return;

            // Derives each RowExists tick from PricesGUID, because that column is unbound.
            this.gridPrice_CellFormatting();

            for (int i = 0; i < gridPrices.Rows.Count; i++)
            {
                // Only a visible row is selected, so a price filtered out of the current group
                // stays unselected.
                if ((Guid)gridPrices.Rows[i].Cells["PriceGUID"].Value == _selectedPriceGUID && gridPrices.Rows[i].Visible)
                    gridPrices.Rows[i].Selected = true;
            }

            // Cells[1] is PriceListName and Cells[0] is RowExists, following the order columns are
            // added in InitializeGridPriceLists.
            if (_priceListName != null && !_priceListName.Equals(""))
            {
                foreach (DataGridViewRow dr in gridPriceLists.Rows)
                {
                    if (dr.Cells[1].Value.ToString().Equals(_priceListName))
                    {
                        gridPriceLists.CurrentCell = dr.Cells[0];

                        // Setting Value from code leaves the cell clean, so UpdateCellValues goes
                        // to its non-dirty branch: the row turns white and its rate cells unlock.
                        // The row only becomes an insert when UpdateRowStatus runs at save.
                        dr.Cells[0].Value = true;
                        UpdateCellValues();
                    }
                }
            }
        }

        /// <summary>
        /// Builds the price-list grid columns by hand. Column order matters, because frmPrices_Load
        /// indexes cells by position.
        /// </summary>
        private void InitializeGridPriceLists()
        {
            gridPriceLists.AutoGenerateColumns = false;

            // Unbound: it has no DataPropertyName. Its value is set from PricesGUID in
            // gridPrice_CellFormatting and changed by the user. UpdateRowStatus reads it to decide
            // on insert, delete or no change.
            DataGridViewCheckBoxColumn chkCol = new DataGridViewCheckBoxColumn(false);
            chkCol.Name = "RowExists";
            chkCol.HeaderText = "";
            chkCol.Visible = true;
            chkCol.Width = 25;
            chkCol.DisplayIndex = 0;
            gridPriceLists.Columns.Add(chkCol);

            gridPriceLists.Columns.Add("PriceListName", "PriceListName");
            gridPriceLists.Columns["PriceListName"].ReadOnly = true;
            gridPriceLists.Columns["PriceListName"].Visible = true;
            gridPriceLists.Columns["PriceListName"].DisplayIndex = 1;
            gridPriceLists.Columns["PriceListName"].DataPropertyName = "PriceListName";
            gridPriceLists.Columns["PriceListName"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            // Rate columns are editable at grid level. gridPrice_CellFormatting and
            // UpdateCellValues lock them per cell for price lists the price is not in.
            gridPriceLists.Columns.Add("Rate1", "Rate1");
            gridPriceLists.Columns["Rate1"].Visible = true;
            gridPriceLists.Columns["Rate1"].Width = 60;
            gridPriceLists.Columns["Rate1"].DisplayIndex = 2;
            gridPriceLists.Columns["Rate1"].DataPropertyName = "Rate1";

            gridPriceLists.Columns.Add("Rate2", "Rate2");
            gridPriceLists.Columns["Rate2"].Visible = true;
            gridPriceLists.Columns["Rate2"].Width = 60;
            gridPriceLists.Columns["Rate2"].DisplayIndex = 3;
            gridPriceLists.Columns["Rate2"].DataPropertyName = "Rate2";

            gridPriceLists.Columns.Add("Rate3", "Rate3");
            gridPriceLists.Columns["Rate3"].Visible = true;
            gridPriceLists.Columns["Rate3"].Width = 60;
            gridPriceLists.Columns["Rate3"].DisplayIndex = 4;
            gridPriceLists.Columns["Rate3"].DataPropertyName = "Rate3";

            gridPriceLists.Columns.Add("Rate4", "Rate4");
            gridPriceLists.Columns["Rate4"].Visible = true;
            gridPriceLists.Columns["Rate4"].Width = 60;
            gridPriceLists.Columns["Rate4"].DisplayIndex = 5;
            gridPriceLists.Columns["Rate4"].DataPropertyName = "Rate4";

            DataGridViewCheckBoxColumn isPerHourCol = new DataGridViewCheckBoxColumn(false);
            isPerHourCol.Name = "IsPerHour";
            isPerHourCol.HeaderText = "IsPerHour";
            isPerHourCol.Visible = true;
            isPerHourCol.Width = 80;
            isPerHourCol.DisplayIndex = 6;
            isPerHourCol.DataPropertyName = "IsPerHour";
            gridPriceLists.Columns.Add(isPerHourCol);

            // Hidden. DBNull here means the price does not exist in that price list yet, and most
            // methods branch on that.
            gridPriceLists.Columns.Add("PricesGUID", "PricesGUID");
            gridPriceLists.Columns["PricesGUID"].Visible = false;
            gridPriceLists.Columns["PricesGUID"].DataPropertyName = "PricesGUID";

            // Sorting is switched off for every column.
            for (int i = 0; i < gridPriceLists.Columns.Count; i++)
                gridPriceLists.Columns[i].SortMode = DataGridViewColumnSortMode.NotSortable;
        }

        /// <summary>
        /// Read-only columns bound to the Treatment table. SurfaceIndex is shown as a list text by
        /// gridTreatment_CellFormatting.
        /// </summary>
        private void InitializeGridTreatment()
        {
            gridTreatment.ReadOnly = true;
            gridTreatment.AllowUserToAddRows = false;

            gridTreatment.AutoGenerateColumns = false;

            gridTreatment.Columns.Add("Name", "Name");
            gridTreatment.Columns["Name"].Visible = true;
            gridTreatment.Columns["Name"].DisplayIndex = 0;
            gridTreatment.Columns["Name"].Width = 100;
            gridTreatment.Columns["Name"].DataPropertyName = "Name";

            gridTreatment.Columns.Add("InternalCode", "Code");
            gridTreatment.Columns["InternalCode"].Visible = true;
            gridTreatment.Columns["InternalCode"].Width = 65;
            gridTreatment.Columns["InternalCode"].DisplayIndex = 1;
            gridTreatment.Columns["InternalCode"].DataPropertyName = "InternalCode";

            gridTreatment.Columns.Add("Text", "Text");
            gridTreatment.Columns["Text"].Visible = true;
            gridTreatment.Columns["Text"].DisplayIndex = 2;
            gridTreatment.Columns["Text"].DataPropertyName = "Text";
            gridTreatment.Columns["Text"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            gridTreatment.Columns.Add("SurfaceIndex", "Surface");
            gridTreatment.Columns["SurfaceIndex"].Visible = true;
            gridTreatment.Columns["SurfaceIndex"].DisplayIndex = 3;
            gridTreatment.Columns["SurfaceIndex"].DataPropertyName = "SurfaceIndex";
            gridTreatment.Columns["SurfaceIndex"].Width = 60;
        }

        /// <summary>
        /// Binds gridPrices to _priceView. PriceGUID stays hidden but is read by name in
        /// frmPrices_Load and SelectPrice.
        /// </summary>
        private void InitializeGridPrices()
        {
            gridPrices.ReadOnly = true;
            gridPrices.AllowUserToAddRows = false;

            gridPrices.AutoGenerateColumns = false;

            gridPrices.Columns.Add("PriceGUID", "PriceGUID");
            gridPrices.Columns["PriceGUID"].DataPropertyName = "PriceGUID";
            gridPrices.Columns["PriceGUID"].Visible = false;

            gridPrices.Columns.Add("PriceCode", "PriceCode");
            gridPrices.Columns["PriceCode"].Visible = true;
            gridPrices.Columns["PriceCode"].DisplayIndex = 0;
            gridPrices.Columns["PriceCode"].Width = 60;
            gridPrices.Columns["PriceCode"].DataPropertyName = "PriceCode";

            gridPrices.Columns.Add("Description", "Description");
            gridPrices.Columns["Description"].Visible = true;
            gridPrices.Columns["Description"].DisplayIndex = 1;
            gridPrices.Columns["Description"].DataPropertyName = "Description";
            gridPrices.Columns["Description"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            gridPrices.DataSource = _priceView;

            if (gridPrices.SelectedRows.Count > 0)
                gridPrices.SelectedRows[0].Selected = false;
        }

        /// <summary>
        /// Does nothing while no catalogue is loaded. The view uses OriginalRows, so only rows
        /// whose changes were accepted appear, which is why AddEmptyTreatmentGroup calls
        /// AcceptChanges.
        /// </summary>
        private void FillcboGroup()
        {
            if (_dsPrice == null)
                return;

            cboGroup.ValueMember = "TreatmentCodeID";
            cboGroup.DisplayMember = "FullName";
            cboGroup.DataSource = new DataView(_dsPrice.Tables["TreatmentCode"], "", "FullName", DataViewRowState.OriginalRows);
        }

        /// <summary>
        /// SelectedIndex -1 leaves no VAT preselected after binding.
        /// </summary>
        private void FillcboVAT()
        {
            if (_dsPrice == null)
                return;

            cboVAT.DataSource = _dsPrice.Tables["VAT"];

            cboVAT.ValueMember = "VATID";
            cboVAT.DisplayMember = "VATName";
            cboVAT.SelectedIndex = -1;
        }

        /// <summary>
        /// Also called by btnGroups_Click after the groups are fetched again, which is why it
        /// resets the selection.
        /// </summary>
        private void FillcboPriceGroup()
        {
            if (_dsPriceGroups == null)
                return;

            cboPricegroup.DataSource = _dsPriceGroups.Tables["PriceGroup"];

            cboPricegroup.ValueMember = "PriceGroupID";
            cboPricegroup.DisplayMember = "PriceGroupName";
            cboPricegroup.SelectedIndex = -1;
        }

        #endregion Initialization

        #region Private Methods

        #region Boring stuff

        /// <summary>
        /// In single mode the price grid and group combo are disabled, so the user can't move to
        /// another price.
        /// </summary>
        private void SetSingleMode(bool single)
        {
            gridPrices.Enabled = !single;
            cboGroup.Enabled = !single;
        }

        /// <summary>
        /// Empties the editor controls and unbinds both detail grids. The loading flag is raised so
        /// none of the change handlers write the blanks into _dsPriceUpdates, then it is put back
        /// to its previous value.
        /// </summary>
        private void Clear()
        {
            bool loadingBefore = _loadingLocalData;
            _loadingLocalData = true;
            txtPriceCode.Text = "";
            txtName.Text = "";
            txtText.Text = "";
            cboVAT.SelectedIndex = -1;
            cboPricegroup.SelectedIndex = -1;
            chkSurface1.Checked = false;
            chkSurface2.Checked = false;
            chkSurface3.Checked = false;
            chkSurface4.Checked = false;
            chkActive.Checked = false;

            gridPriceLists.DataSource = null;
            gridTreatment.DataSource = null;

            _loadingLocalData = loadingBefore;
        }

        /// <summary>
        /// Adds a "&lt;empty&gt;" group with a DBNull ID for prices that have no treatment code.
        /// cboGroup_SelectedIndexChanged turns that DBNull into the filter "TreatmentCode_ID is
        /// null".
        /// </summary>
        private void AddEmptyTreatmentGroup()
        {
            DataRow newRow = _dsPrice.Tables["TreatmentCode"].NewRow();
            newRow["TreatmentCodeID"] = DBNull.Value;
            newRow["FullName"] = "<empty>";
            _dsPrice.Tables["TreatmentCode"].Rows.Add(newRow);
            // Accepting changes makes the row Unchanged, so it shows in the OriginalRows DataView
            // bound to cboGroup.
            _dsPrice.Tables["TreatmentCode"].AcceptChanges();
        }

        #endregion Boring stuff

        #region Events

        /// <summary>
        /// Saves pending edits of the price that was open, empties the editor, then filters the
        /// price grid to the chosen group.
        /// </summary>
        private void cboGroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                QuickSave();
                Clear();
                _selectedPriceGUID = Guid.Empty;
                gridPrices.ClearSelection();
                gridPrices.CurrentCell = null;
                // Example: a selected value of 12 gives the filter "TreatmentCode_ID = '12' ",
                // while the "<empty>" row gives "TreatmentCode_ID is null".
                if (cboGroup.SelectedValue == DBNull.Value || cboGroup.SelectedValue == null)
                    _priceView.RowFilter = "TreatmentCode_ID is null";
                else
                    _priceView.RowFilter = "TreatmentCode_ID = '" + cboGroup.SelectedValue.ToString() + "' ";

                if (gridPrices.SelectedRows.Count > 0)
                    gridPrices.SelectedRows[0].Selected = false;
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Typing filter for the price-list grid. It acts only when the sender's exact type is
        /// TextBox.
        /// </summary>
        private void gridPrice_KeyPress(object sender, KeyPressEventArgs e)
        {
            //handle keypress so only numbers are entered
            if (!(sender.GetType() == typeof(TextBox)))
                return;

            try
            {
                // Once the text holds a comma, only digits and backspace ((char)8) pass. Before
                // that, a single comma is also allowed. Example: "12" accepts ",", but "12,5"
                // rejects a second ",".
                if (((TextBox)sender).Text.IndexOf(",") > -1)
                {
                    if (char.IsDigit(e.KeyChar) || e.KeyChar == (char)8)
                        e.Handled = false;
                    else
                        e.Handled = true;
                }
                else
                {
                    if (char.IsDigit(e.KeyChar) || e.KeyChar == (char)8 || e.KeyChar.ToString() == ",")
                        e.Handled = false;
                    else
                        e.Handled = true;
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Shows the surface flags of dr. The boxes are only enabled when the selected group is
        /// surface related, and only then are they ticked.
        /// </summary>
        private void SetSurfaceCheckBoxes(ref DataRow dr)
        {
            try
            {
                bool isSurfaceRelated = false;
                // A null or "<empty>" group counts as not surface related, so all four boxes end
                // up disabled and unticked.
                if (cboGroup.SelectedValue != DBNull.Value && cboGroup.SelectedValue != null)
                    isSurfaceRelated = this.isSurfaceRelated((int)cboGroup.SelectedValue);
                _loadingLocalData = true;
                chkSurface1.Checked = false;
                chkSurface2.Checked = false;
                chkSurface3.Checked = false;
                chkSurface4.Checked = false;

                chkSurface1.Enabled = isSurfaceRelated;
                chkSurface2.Enabled = isSurfaceRelated;
                chkSurface3.Enabled = isSurfaceRelated;
                chkSurface4.Enabled = isSurfaceRelated;

                // A DBNull mask leaves every box unticked.
                if (dr["ValidSurfaces"] == System.DBNull.Value)
                {
                    _loadingLocalData = false;
                    return;
                }

                if (chkSurface1.Enabled)
                {
                    // Each box is ticked when its SurfaceIndex flag bit is set in the stored byte.
                    // chk_CheckedChanged and UpdateRowValues rebuild the byte from the boxes.
                    byte val = (byte)dr["ValidSurfaces"];

                    if ((val & (byte)SurfaceIndex.Surface1) != 0)
                        chkSurface1.Checked = true;
                    if ((val & (byte)SurfaceIndex.Surface2) != 0)
                        chkSurface2.Checked = true;
                    if ((val & (byte)SurfaceIndex.Surface3) != 0)
                        chkSurface3.Checked = true;
                    if ((val & (byte)SurfaceIndex.Surface4Plus) != 0)
                        chkSurface4.Checked = true;
                }
                _loadingLocalData = false;
            }
            catch (Exception f)
            {
                HandleError(f);
                _loadingLocalData = false;
            }
        }

        /// <summary>
        /// Selects the VAT of dr in cboVAT, or no entry when VAT_ID is DBNull. The flag keeps
        /// cboVAT_SelectedIndexChanged from writing the value back.
        /// </summary>
        private void SetCboVat(ref DataRow dr)
        {
            try
            {
                _loadingLocalData = true;

                if (dr["VAT_ID"] == System.DBNull.Value)
                {
                    cboVAT.SelectedIndex = -1;
                    _loadingLocalData = false;
                    return;
                }
                cboVAT.SelectedValue = (int)dr["VAT_ID"];

                _loadingLocalData = false;
            }
            catch (Exception f)
            {
                HandleError(f);
                _loadingLocalData = false;
            }
        }

        /// <summary>
        /// Selects the price group of dr, or none when PriceGroup_ID is DBNull, with write-back
        /// suppressed.
        /// </summary>
        private void SetCboPricegroup(ref DataRow dr)
        {
            try
            {
                _loadingLocalData = true;

                if (dr["PriceGroup_ID"] == System.DBNull.Value)
                {
                    cboPricegroup.SelectedIndex = -1;
                    _loadingLocalData = false;
                    return;
                }
                cboPricegroup.SelectedValue = (int)dr["PriceGroup_ID"];

                _loadingLocalData = false;
            }
            catch (Exception f)
            {
                HandleError(f);
                _loadingLocalData = false;
            }
        }

        /// <summary>
        /// Does not raise the loading flag itself. The callers raise it first, so
        /// chkActive_CheckedChanged stays quiet.
        /// </summary>
        private void SetChkActive(ref DataRow dr)
        {
            try
            {
                if (dr["ActivePrice"] == System.DBNull.Value)
                {
                    chkActive.Checked = false;
                    return;
                }
                chkActive.Checked = (bool)dr["ActivePrice"];
            }
            catch (Exception f)
            {
                HandleError(f);
                _loadingLocalData = false;
            }
        }

        /// <summary>
        /// Header clicks report index -1 and are ignored.
        /// </summary>
        private void gridPrices_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex == -1 || e.ColumnIndex == -1)
                return;
            if (gridPrices.SelectedRows.Count < 1)
                return;

            try
            {
                // Pending edits of the previous price are sent before the clicked price replaces
                // _dsPriceUpdates.
                QuickSave();
                Guid selectedPriceGUID = (Guid)((DataRowView)gridPrices.SelectedRows[0].DataBoundItem)["PriceGUID"];
                SelectPrice(selectedPriceGUID, false);
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Opens the price-group editor as a modal dialog, then fetches the groups again and keeps
        /// the previous selection by value. The flag stops cboPricegroup_SelectedIndexChanged from
        /// writing into rows while the combo is refilled.
        /// </summary>
        private void btnGroups_Click(object sender, EventArgs e)
        {
            try
            {
                OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
                frmPriceGroup dialog = new frmPriceGroup();
                dialog.ShowDialog();

                int currSelectedValue = 0;
                _loadingLocalData = true;

                if (cboPricegroup.SelectedValue == null)
                {
                    _dsPriceGroups = null;
                    _dsPriceGroups = opusGlobal.MainWebService.GetPriceGroups();
                    FillcboPriceGroup();
                    cboPricegroup.SelectedIndex = -1;
                }
                else
                {
                    currSelectedValue = (int)cboPricegroup.SelectedValue;
                    _dsPriceGroups = null;
                    _dsPriceGroups = opusGlobal.MainWebService.GetPriceGroups();
                    FillcboPriceGroup();
                    cboPricegroup.SelectedValue = currSelectedValue;
                }
                _loadingLocalData = false;
            }
            catch (Exception f)
            {
                _loadingLocalData = false;
                HandleError(f);
            }
        }

        /// <summary>
        /// Shared Leave handler for the code, name and text boxes. It copies the trimmed values
        /// into every row that exists in a price list and is not deleted. A value is only assigned
        /// when it differs, so unchanged text doesn't mark rows Modified.
        /// </summary>
        private void textBox_Leave(object sender, EventArgs e)
        {
            // Rows with a DBNull PricesGUID are skipped here. UpdateRowValues fills them with the
            // same values when they are ticked and saved.
            if (_loadingLocalData || _dsPriceUpdates == null)
                return;

            try
            {
                DataRow dr = null;

                for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
                {
                    dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[i];
                    if (dr["PricesGUID"] != System.DBNull.Value && dr.RowState != DataRowState.Deleted)
                    {
                        if (Functions.NotDBNullString(dr["PriceCode"]) != txtPriceCode.Text.Trim())
                        {
                            dr["PriceCode"] = txtPriceCode.Text.Trim();
                        }
                        if (Functions.NotDBNullString(dr["PriceName"]) != txtName.Text.Trim())
                        {
                            dr["PriceName"] = txtName.Text.Trim();
                        }
                        if (Functions.NotDBNullString(dr["Description"]) != txtText.Text.Trim())
                        {
                            dr["Description"] = txtText.Text.Trim();
                        }
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Writes the chosen VAT into the rows. Added rows always take it. Existing, non-deleted
        /// rows take it only when it differs. With no selection the rows are left as they are.
        /// </summary>
        private void cboVAT_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData || _dsPriceUpdates == null)
                return;
            try
            {
                DataRow dr = null;

                for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
                {
                    dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[i];

                    if (dr.RowState == DataRowState.Added)
                    {
                        if (cboVAT.SelectedValue != null)
                            dr["VAT_ID"] = (int)cboVAT.SelectedValue;
                    }
                    else if (dr["PricesGUID"] != System.DBNull.Value && dr.RowState != DataRowState.Deleted && cboVAT.SelectedValue != null &&
                        Functions.NotDBNullInt(dr["VAT_ID"]) != (int)cboVAT.SelectedValue)
                    {
                        dr["VAT_ID"] = (int)cboVAT.SelectedValue;
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Rebuilds the surface mask as the sum of the flags of the ticked boxes and stores it as a
        /// byte in every existing row. A row is only assigned when its value is DBNull or
        /// different.
        /// </summary>
        private void chk_CheckedChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData || _dsPriceUpdates == null)
                return;

            try
            {
                DataRow dr = null;
                Int32 validsurfaces = 0;
                if (chkSurface1.Checked)
                    validsurfaces += (Int32)SurfaceIndex.Surface1;
                if (chkSurface2.Checked)
                    validsurfaces += (Int32)SurfaceIndex.Surface2;
                if (chkSurface3.Checked)
                    validsurfaces += (Int32)SurfaceIndex.Surface3;
                if (chkSurface4.Checked)
                    validsurfaces += (Int32)SurfaceIndex.Surface4Plus;

                for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
                {
                    dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[i];
                    if (dr["PricesGUID"] != System.DBNull.Value && dr.RowState != DataRowState.Deleted)
                    {
                        if (dr["ValidSurfaces"] == System.DBNull.Value)
                            dr["ValidSurfaces"] = (byte)validsurfaces;
                        else if ((byte)dr["ValidSurfaces"] != (byte)validsurfaces)
                            dr["ValidSurfaces"] = (byte)validsurfaces;
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Also needs a selected price row. It copies the Active tick into every existing,
        /// non-deleted row when the value differs.
        /// </summary>
        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData || gridPrices.SelectedRows.Count < 1)
                return;
            if (_dsPriceUpdates == null)
                return;

            try
            {
                bool checkedValue = chkActive.Checked;
                DataRow dr = null;

                for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
                {
                    dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[i];
                    if (dr["PricesGUID"] != System.DBNull.Value && dr.RowState != DataRowState.Deleted)
                    {
                        if (dr["ActivePrice"] == System.DBNull.Value)
                            dr["ActivePrice"] = checkedValue;
                        else if ((bool)dr["ActivePrice"] != checkedValue)
                            dr["ActivePrice"] = checkedValue;
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Copies the chosen price group into existing rows when it differs. This needs a selected
        /// price row and a non-null selection.
        /// </summary>
        private void cboPricegroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData || gridPrices.SelectedRows.Count < 1)
                return;
            if (_dsPriceUpdates == null)
                return;

            try
            {
                DataRow dr = null;
                for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
                {
                    dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[i];
                    if (dr["PricesGUID"] != System.DBNull.Value && dr.RowState != DataRowState.Deleted &&
                        cboPricegroup.SelectedValue != null && Functions.NotDBNullInt(dr["Pricegroup_ID"]) != (int)cboPricegroup.SelectedValue)
                    {
                        dr["Pricegroup_ID"] = (int)cboPricegroup.SelectedValue;
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Starts a new price, then formats the price-list grid so every row starts unticked and
        /// grey.
        /// </summary>
        private void btnNew_Click(object sender, EventArgs e)
        {
            try
            {
                CreateNew();
                this.gridPrice_CellFormatting();
                txtPriceCode.Focus();

            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        private void CreateNew()
        {
            CreateNew(true, null);
        }

        /// <summary>
        /// Creates an unsaved price. showForm asks the user for groups, otherwise the group of tc
        /// is used. It makes one MyPricesView row per price list and one link row per chosen group,
        /// all under a new GUID. Nothing is sent to the server until save or QuickSave.
        /// </summary>
        private void CreateNew(bool showForm, TreatmentCodeItem tc)
        {
            List<int> getGroups = new List<int>();
            if (showForm)
                getGroups = showFormGroups();
            else if (tc != null)
                getGroups.Add(tc.treatmentCodeID);

            // No group chosen, or no tc, means nothing is created and the current state is kept.
            if (getGroups.Count < 1)
                return;

            _loadingLocalData = true;
            // Changing cboGroup runs its handler despite the flag. That handler sends pending
            // edits of the open price through QuickSave, clears the editor and filters the grid to
            // the first chosen group.
            cboGroup.SelectedValue = getGroups[0];
            bool isSurfaceRelated = this.isSurfaceRelated(getGroups[0]);
            chkSurface1.Enabled = isSurfaceRelated;
            chkSurface2.Enabled = isSurfaceRelated;
            chkSurface3.Enabled = isSurfaceRelated;
            chkSurface4.Enabled = isSurfaceRelated;

            chkActive.Checked = true;

            gridPriceLists.DataSource = null;

            _loadingLocalData = false;

            OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
            DataSet dsPriceList = opusGlobal.MainWebService.GetPriceLists(PriceListSelection.All, new List<int>());

            DataRow newRow;
            DataRow existingRow = null;
            DataRow dr = null;
            Guid newGUID = Guid.NewGuid();
            _selectedPriceGUID = newGUID;
            if (tc != null)
                tc.priceGUID = newGUID.ToString();

            // The first new price fetches an empty-schema dataset by asking for Guid.Empty. Later
            // ones clear the rows in place and accept, so no stale row states remain.
            if (_dsPriceUpdates == null)
                _dsPriceUpdates = opusGlobal.MainWebService.GetPriceListViewByPriceGUID(System.Guid.Empty);
            else
            {
                _dsPriceUpdates.Tables["MyPricesView"].Rows.Clear();
                _dsPriceUpdates.Tables["lnkPriceTreatmentCode"].Rows.Clear();
                _dsPriceUpdates.AcceptChanges();
            }

            // Clear unticks chkActive; the loop below ticks it again when at least one price list
            // exists.
            Clear();

            for (int i = 0; i < dsPriceList.Tables["PriceList"].Rows.Count; i++)
            {
                dr = dsPriceList.Tables["PriceList"].Rows[i];

                newRow = _dsPriceUpdates.Tables["MyPricesView"].NewRow();
                newRow["PriceGUID"] = newGUID;
                // DBNull PricesGUID marks the row as not yet in that list. Unticked rows are
                // accepted unchanged by UpdateRowStatus, and ticked ones become inserts.
                newRow["PricesGUID"] = System.DBNull.Value;
                newRow["PriceListGUID"] = dr["PriceListGuid"];
                newRow["PriceListname"] = dr["Name"];
                newRow["ActivePrice"] = 1;
                newRow["ValidQuantities"] = 1;
                newRow["ValidSurfaces"] = 0;
                newRow["IsPerHour"] = false;
                chkActive.Checked = true;

                _dsPriceUpdates.Tables["MyPricesView"].Rows.Add(newRow);
            }

            // Example: choosing groups 3 and 7 adds two link rows, both pointing at newGUID.
            for (int i = 0; i < getGroups.Count; i++)
            {
                existingRow = _dsPriceUpdates.Tables["lnkPriceTreatmentCode"].NewRow();
                existingRow["Price_GUID"] = newGUID;
                existingRow["TreatmentCode_ID"] = getGroups[i];
                _dsPriceUpdates.Tables["lnkPriceTreatmentCode"].Rows.Add(existingRow);
            }
            // Bound only after the rows exist. The RowExists ticks are then set by
            // gridPrice_CellFormatting.
            gridPriceLists.DataSource = _dsPriceUpdates;
            gridPriceLists.DataMember = "MyPricesView";
        }

        /// <summary>
        /// Saves the open price. When the save added price-list rows, the catalogue is reloaded so
        /// a new price shows in the left grid, and the same price is selected again.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            try
            {
                bool needToRefresh = false;
                if (save(ref needToRefresh))
                {
                    if (needToRefresh)
                    {
                        _loadingLocalData = true;
                        List<int> selectedTypes = new List<int>();
                        // Copied because the reload below goes through cboGroup's handler, which
                        // resets _selectedPriceGUID.
                        Guid currSelectedPriceGUID = _selectedPriceGUID;
                        selectedTypes.Add(1);
                        selectedTypes.Add(5);

                        OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
                        _dsPrice = opusGlobal.MainWebService.GetPriceByType(selectedTypes);
                        _dsPriceUpdates = null;

                        _priceView = _dsPrice.Tables["Price"].DefaultView;
                        gridPrices.DataSource = _priceView;

                        // The reloaded catalogue needs its "<empty>" group again before cboGroup
                        // is rebound.
                        AddEmptyTreatmentGroup();
                        cboGroup.DataSource = new DataView(_dsPrice.Tables["TreatmentCode"], "", "FullName", DataViewRowState.OriginalRows);

                        // SelectGroup moves cboGroup, whose handler clears the editor; SelectPrice
                        // then reloads the price and highlights its row.
                        SelectGroup(currSelectedPriceGUID);
                        SelectPrice(currSelectedPriceGUID, true);

                        _loadingLocalData = false;

                        _priceUpdated = true;
                    }

                    _priceUpdated = true;
                    SetSingleMode(false);
                    this.gridPrice_CellFormatting();
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Validates and sends _dsPriceUpdates, then reloads it from the server for the same price.
        /// Returns false when nothing was sent: no data, failed validation, or no changes.
        /// needToRefresh becomes true when any price-list row is being inserted.
        /// </summary>
        private bool save(ref bool needToRefresh)
        {
            if (_dsPriceUpdates == null)
                return false;
            // Must run first so the RowExists ticks become Added or Deleted rows before validation
            // and HasChanges.
            UpdateRowStatus();
            if (!CheckValidValues())
                return false;
            if (!_dsPriceUpdates.HasChanges())
                return false;

            for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
            {
                if (_dsPriceUpdates.Tables["MyPricesView"].Rows[i].RowState == DataRowState.Added)
                {
                    needToRefresh = true;
                    break;
                }
            }

            // Unbound while the dataset is sent and replaced, then bound to the reloaded one.
            gridPriceLists.DataSource = null;
            OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
            opusGlobal.MainWebService.SavePriceViewDynamic(_dsPriceUpdates);

            _dsPriceUpdates = _dsPriceUpdates = opusGlobal.MainWebService.GetPriceListViewByPriceGUID(_selectedPriceGUID);
            gridPriceLists.DataSource = _dsPriceUpdates;
            gridPriceLists.DataMember = "MyPricesView";

            // The first row supplies the values shared by all lists: code, name, text, surfaces,
            // VAT, active and group.
            if (_dsPriceUpdates.Tables["MyPricesView"].Rows.Count > 0)
            {
                DataRow dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[0];
                txtPriceCode.Text = Functions.NotDBNullString(dr["PriceCode"]);
                txtName.Text = Functions.NotDBNullString(dr["PriceName"]);
                txtText.Text = Functions.NotDBNullString(dr["Description"]);
                SetSurfaceCheckBoxes(ref dr);
                SetCboVat(ref dr);
                // SetSurfaceCheckBoxes and SetCboVat lower the flag on exit, so it is raised again
                // before the Active box and group combo are set.
                _loadingLocalData = true;
                SetChkActive(ref dr);
                SetCboPricegroup(ref dr);
            }
            return true;
        }

        /// <summary>
        /// Like save, but it drops _dsPriceUpdates after sending instead of reloading it, so the
        /// caller has to load another price or close. When validation fails, the error is shown and
        /// the pending data stays in place.
        /// </summary>
        private void QuickSave()
        {
            if (_dsPriceUpdates == null)
                return;
            UpdateRowStatus();
            if (!CheckValidValues())
                return;
            if (!_dsPriceUpdates.HasChanges())
                return;

            gridPriceLists.DataSource = null;

            OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
            opusGlobal.MainWebService.SavePriceViewDynamic(_dsPriceUpdates);
            _dsPriceUpdates = null;
            SetSingleMode(false);
        }

        /// <summary>
        /// Loops through the rows and changes the row status according to the RowExist checkbox. 
        /// </summary>
        private void UpdateRowStatus()
        {
            // Per grid row: unticked and Added becomes accepted, so it is not sent. Unticked and
            // existing is deleted. Ticked with no PricesGUID becomes an insert filled from the
            // editor.
            for (int i = 0; i < gridPriceLists.Rows.Count; i++)
            {
                DataRowView drv = (DataRowView)gridPriceLists.Rows[i].DataBoundItem;
                if (!(bool)gridPriceLists["RowExists", i].Value)
                {
                    if (drv.Row.RowState == DataRowState.Added)
                        drv.Row.AcceptChanges();
                    else if (gridPriceLists["PricesGUID", i].Value != System.DBNull.Value)
                    {
                        drv.Row.Delete();
                        // The bound view hides deleted rows, so the grid shrinks by one and the
                        // same index has to be read again.
                        i--;
                    }
                }
                else if (gridPriceLists["PricesGUID", i].Value == System.DBNull.Value)
                {
                    // SetAdded only works on an Unchanged row, so any edits, such as rates, are
                    // accepted first. Then the row is marked as an insert.
                    drv.Row.AcceptChanges();
                    drv.Row.SetAdded();
                    UpdateRowValues(drv.Row);
                }
            }
        }

        /// <summary>
        /// Fills a row that is about to be inserted from the editor. It gets a new PricesGUID if it
        /// has none, the trimmed texts, the surface mask, the Active flag, a default IsPerHour of
        /// false, and the price group or DBNull. VAT is not set here; cboVAT_SelectedIndexChanged
        /// writes it into Added rows.
        /// </summary>
        private void UpdateRowValues(DataRow row)
        {
            if (row["PricesGUID"] == System.DBNull.Value)
                row["PricesGUID"] = Guid.NewGuid();
            row["PriceCode"] = txtPriceCode.Text.Trim();
            row["PriceName"] = txtName.Text.Trim();
            row["Description"] = txtText.Text.Trim();

            int validsurfaces = 0;
            if (chkSurface1.Checked)
                validsurfaces += (Int32)SurfaceIndex.Surface1;
            if (chkSurface2.Checked)
                validsurfaces += (Int32)SurfaceIndex.Surface2;
            if (chkSurface3.Checked)
                validsurfaces += (Int32)SurfaceIndex.Surface3;
            if (chkSurface4.Checked)
                validsurfaces += (Int32)SurfaceIndex.Surface4Plus;

            row["ValidSurfaces"] = (byte)validsurfaces;
            row["ActivePrice"] = chkActive.Checked;

            if (row["IsPerHour"] == System.DBNull.Value)
                row["IsPerHour"] = false;

            if (cboPricegroup.SelectedValue != null)
                row["Pricegroup_ID"] = (int)cboPricegroup.SelectedValue;
            else
                row["Pricegroup_ID"] = System.DBNull.Value;
        }

        /// <summary>
        /// Checks that at least one price list is ticked, then that each ticked Added or Modified
        /// row has a surface mask and a non-empty price code. The first failure shows its message
        /// and returns false.
        /// </summary>
        private bool CheckValidValues()
        {
            if (_dsPriceUpdates == null)
                return false;

            bool priceIsChecked = false;
            // Counts the rows in the filtered price grid. When the current group shows no prices,
            // the "at least one list" check is skipped.
            int numOrigRows = gridPrices.Rows.Count;

            for (int i = 0; i < gridPriceLists.Rows.Count; i++)
            {
                if ((bool)gridPriceLists["RowExists", i].Value)
                    priceIsChecked = true;
            }

            // Example: three price lists, none ticked, and a group showing prices gives the
            // missing-pricelist error.
            if (!priceIsChecked && numOrigRows > 0 && gridPriceLists.Rows.Count > 0)
            {
                // The resource stores line breaks as the two characters backslash and n, and they
                // are turned into real newlines here.
                UserMessage.ShowError(this, Properties.Resources.frmPrices_pricelistMissingErrMsg.Replace("\\n", "\n"));
                return false;
            }

            for (int i = 0; i < gridPriceLists.Rows.Count; i++)
            {
                DataRowView drv = (DataRowView)gridPriceLists.Rows[i].DataBoundItem;

                if ((bool)gridPriceLists.Rows[i].Cells["RowExists"].Value)
                {
                    if (drv.Row.RowState == DataRowState.Added || drv.Row.RowState == DataRowState.Modified)
                    {
                        if (drv.Row["ValidSurfaces"] == System.DBNull.Value)
                        {
                            UserMessage.ShowError(this, Properties.Resources.frmPrices_MissingValidSurfacesErrMsg);
                            return false;
                        }
                        else if (Functions.NotDBNullString(drv.Row["PriceCode"]) == "")
                        {
                            UserMessage.ShowError(this, Properties.Resources.frmPrices_MissingPriceCodeErrMsg);
                            return false;
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Deletes the selected price on the server after a confirmation, then reloads the
        /// catalogue with the same group filter. _dsTreatment comes from the last SelectPrice, so
        /// its row count is the number of linked treatments.
        /// </summary>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            try
            {
                if (gridPrices.SelectedRows.Count < 1 || _selectedPriceGUID == Guid.Empty)
                    return;

                string priceDescription = Functions.NotDBNullString(gridPrices.SelectedRows[0].Cells["Description"].Value);
                int numRowsExisting = _dsTreatment.Tables["Treatment"].Rows.Count;

                if (numRowsExisting > 0)
                {
                    // With linked treatments the user gets a warning that includes the count.
                    // Otherwise a plain confirmation names the price description.
                    string msg = string.Format(Properties.Resources.frmPrices_PriceLinkedErrMsg, numRowsExisting).Replace("\\n", "\n");
                    if (UserMessage.ShowWarningQuestion(this, msg) != DialogResult.Yes)
                        return;
                }
                else
                {
                    string msg = string.Format(Properties.Resources.frmPrices_ConfirmDeleteMsg, priceDescription);
                    if (UserMessage.ShowQuestion(msg) != DialogResult.Yes)
                        return;
                }

                // Unbound before _priceView is replaced, then bound to the new view.
                gridPrices.DataSource = null;

                OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
                opusGlobal.MainWebService.DeletePriceByGUID(_selectedPriceGUID);

                Clear();
                _dsPriceUpdates = null;
                _selectedPriceGUID = Guid.Empty;

                List<int> selectedTypes = new List<int>();
                selectedTypes.Add(1);
                selectedTypes.Add(5);
                _dsPrice = opusGlobal.MainWebService.GetPriceByType(selectedTypes);
                _priceView = _dsPrice.Tables["Price"].DefaultView;
                if (cboGroup.SelectedValue == DBNull.Value || cboGroup.SelectedValue == null)
                    _priceView.RowFilter = "TreatmentCode_ID is null";
                else
                    _priceView.RowFilter = "TreatmentCode_ID = '" + cboGroup.SelectedValue.ToString() + "'";
                gridPrices.DataSource = _priceView;
                gridPrices.ClearSelection();
                _selectedPriceGUID = Guid.Empty;

                // A reminder is shown afterwards only when treatments were linked.
                if (numRowsExisting > 0)
                {
                    UserMessage.ShowInformation(this, Properties.Resources.frmPrices_PriceDeleteReminder);
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        #endregion Events

        #region Subroutines

        /// <summary>
        /// Points cboGroup at the group of the given price, or at "&lt;empty&gt;" when its
        /// TreatmentCode_ID is DBNull. Every row is checked, so if the GUID appears more than once
        /// the last match wins. Changing the combo runs its handler, which clears the editor.
        /// </summary>
        private void SelectGroup(Guid priceGuid)
        {
            if (priceGuid == Guid.Empty)
                return;

            for (int i = 0; i < _dsPrice.Tables["Price"].Rows.Count; i++)
            {
                if ((Guid)_dsPrice.Tables["Price"].Rows[i]["PriceGUID"] == priceGuid)
                {
                    if (_dsPrice.Tables["Price"].Rows[i]["TreatmentCode_ID"] == System.DBNull.Value)
                        cboGroup.SelectedValue = System.DBNull.Value;
                    else
                        cboGroup.SelectedValue = (int)_dsPrice.Tables["Price"].Rows[i]["TreatmentCode_ID"];
                }
            }
        }

        /// <summary>
        /// Loads a price into the editor. It fetches its per-list rows and linked treatments, fills
        /// the controls from the first row that exists in a list, and optionally highlights the
        /// price in the grid. The loading flag is restored at the end.
        /// </summary>
        private void SelectPrice(Guid priceGuid, bool selectGridRow)
        {
            bool loadingBefore = _loadingLocalData;
            _loadingLocalData = true;
            Clear();

            _selectedPriceGUID = priceGuid;

            // Guid.Empty just leaves the editor cleared.
            if (priceGuid == Guid.Empty)
                return;

            _dsPriceUpdates = null;
            OpusGlobal opusGlobal = OPUS.Global.OpusGlobal.Instance();
            _dsPriceUpdates = opusGlobal.MainWebService.GetPriceListViewByPriceGUID(_selectedPriceGUID);
            gridPriceLists.DataSource = _dsPriceUpdates;
            gridPriceLists.DataMember = "MyPricesView";
            if (gridPriceLists.SelectedRows.Count > 0)
                gridPriceLists.SelectedRows[0].Selected = false;

            _dsTreatment = null;
            _dsTreatment = opusGlobal.MainWebService.GetTreatmentByPriceGUID(_selectedPriceGUID);
            gridTreatment.DataSource = _dsTreatment;
            gridTreatment.DataMember = "Treatment";
            if (gridTreatment.SelectedRows.Count > 0)
                gridTreatment.SelectedRows[0].Selected = false;

            // Only rows with a PricesGUID hold the price's own values. The first one found
            // supplies them, since the values are shared by every list.
            for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
            {
                DataRow dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[i];

                if (dr["PricesGUID"] != System.DBNull.Value)
                {
                    txtPriceCode.Text = Functions.NotDBNullString(dr["PriceCode"]);
                    txtName.Text = Functions.NotDBNullString(dr["PriceName"]);
                    txtText.Text = Functions.NotDBNullString(dr["Description"]);

                    SetSurfaceCheckBoxes(ref dr);
                    SetCboVat(ref dr);
                    // Raised again because SetSurfaceCheckBoxes and SetCboVat lower the flag on
                    // exit.
                    _loadingLocalData = true;
                    SetChkActive(ref dr);
                    SetCboPricegroup(ref dr);
                    break;
                }
            }

            if (selectGridRow)
            {
                for (int i = 0; i < gridPrices.Rows.Count; i++)
                {
                    if ((Guid)gridPrices.Rows[i].Cells["PriceGUID"].Value == priceGuid && gridPrices.Rows[i].Visible)
                        gridPrices.Rows[i].Selected = true;
                }
            }

            // Sets each RowExists tick after binding, because that column is unbound.
            this.gridPrice_CellFormatting();
            gridPriceLists.ClearSelection();
            _loadingLocalData = loadingBefore;
        }

        /// <summary>
        /// Fills the frmGroups picker with treatment codes by category and returns the list passed
        /// to it, which holds whatever the dialog put in it. The order of the checks decides the
        /// category: surface related first, then tooth related, then Ortho or AdultOrtho type, then
        /// Other. Rows with a null ID and the 24600 code are left out.
        /// </summary>
        private List<int> showFormGroups()
        {
            List<int> adultOrders = new List<int>();
            frmGroups form = new frmGroups(ref adultOrders);

            foreach (DataRow dr in _dsPrice.Tables["TreatmentCode"].Rows)
            {
                TreatmentCodeItem tc = new TreatmentCodeItem();
                if (dr["TreatmentCodeID"] != System.DBNull.Value)
                {
                    tc.treatmentCodeID = (int)dr["TreatmentCodeID"];
                    tc.itemName = dr["FullName"].ToString();
                    if (tc.treatmentCodeID != 24600)
                    {
                        if (this.isSurfaceRelated(tc.treatmentCodeID))
                            form.SurfaceRelatedListBox.Items.Add(tc);
                        else if (this.isToothRelated(tc.treatmentCodeID))
                            form.NonSurfaceRelatedListBox.Items.Add(tc);
                        else if (dr["Type"].ToString().Equals(((int)TreatmentCodeType.Ortho).ToString()) || dr["Type"].ToString().Equals(((int)TreatmentCodeType.AdultOrtho).ToString()))
                            form.OrthoCategoryListBox.Items.Add(tc);
                        else if (dr["Type"].ToString().Equals(((int)TreatmentCodeType.Other).ToString()))
                            form.OtherCategoryListBox.Items.Add(tc);
                    }
                }
            }
            form.SetSingleSelectionMode();

            form.ShowDialog();

            return adultOrders;
        }

        /// <summary>
        /// Called from code, not from the grid. For each price-list row it sets RowExists from
        /// PricesGUID, shades rows not in the list light grey and locks their rate and IsPerHour
        /// cells. The flag keeps the dirty-state handler quiet.
        /// </summary>
        private void gridPrice_CellFormatting()
        {
            try
            {
                bool loading = _loadingLocalData;
                _loadingLocalData = true;
                bool chkValue = false;
                for (int i = 0; i < gridPriceLists.Rows.Count; i++)
                {
                    if (gridPriceLists["PricesGUID", i].Value == System.DBNull.Value)
                    {
                        chkValue = false;
                        gridPriceLists.Rows[i].DefaultCellStyle.BackColor = System.Drawing.Color.LightGray;
                    }
                    else
                    {
                        chkValue = true;
                        gridPriceLists.Rows[i].DefaultCellStyle.BackColor = System.Drawing.Color.White;
                    }

                    gridPriceLists["RowExists", i].Value = chkValue;
                    gridPriceLists["Rate1", i].ReadOnly = !chkValue;
                    gridPriceLists["Rate2", i].ReadOnly = !chkValue;
                    gridPriceLists["Rate3", i].ReadOnly = !chkValue;
                    gridPriceLists["Rate4", i].ReadOnly = !chkValue;
                    gridPriceLists["IsPerHour", i].ReadOnly = !chkValue;
                }
                _loadingLocalData = loading;
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Shows the SurfaceIndex mask as a list. Example: a mask with the Surface1 and Surface3
        /// bits set shows "1,3", and Surface4Plus adds "4+". Null shows an empty cell. A value that
        /// can't be parsed, such as DBNull (whose text is empty), shows "-".
        /// </summary>
        private void gridTreatment_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                if (gridTreatment.Columns[e.ColumnIndex].Name == "SurfaceIndex")
                {
                    string myValue = "";
                    try
                    {
                        if (e.Value != null)
                        {
                            Int16 surfaces = Int16.Parse(e.Value.ToString());
                            if ((surfaces & (Int16)SurfaceIndex.Surface1) != 0)
                                myValue = myValue + "1,";
                            if ((surfaces & (Int16)SurfaceIndex.Surface2) != 0)
                                myValue = myValue + "2,";
                            if ((surfaces & (Int16)SurfaceIndex.Surface3) != 0)
                                myValue = myValue + "3,";
                            if ((surfaces & (Int16)SurfaceIndex.Surface4Plus) != 0)
                                myValue = myValue + "4+,";

                            myValue = myValue.TrimEnd(new char[] { ',' });
                        }
                        e.Value = myValue;
                    }
                    catch (Exception)
                    {

                        e.Value = "-";
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        /// <summary>
        /// Skipped while the grid is being formatted from code.
        /// </summary>
        private void gridPrice_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            if (_loadingLocalData)
                return;
            UpdateCellValues();
        }

        /// <summary>
        /// Only acts on the RowExists column. A dirty checkbox is committed at once. Committing
        /// clears the dirty state, which raises the dirty-state event again and reaches the else
        /// branch, which colours the row and locks or unlocks its rate cells.
        /// </summary>
        private void UpdateCellValues()
        {
            try
            {
                if (gridPriceLists.CurrentCell.OwningColumn.Name == "RowExists")
                {
                    if (gridPriceLists.IsCurrentCellDirty)
                    {
                        gridPriceLists.CommitEdit(DataGridViewDataErrorContexts.Commit);
                    }
                    else
                    {
                        bool chkBoxValue = (bool)((DataGridViewCheckBoxCell)gridPriceLists.CurrentCell).Value;
                        if (chkBoxValue)
                            gridPriceLists.Rows[gridPriceLists.CurrentCell.RowIndex].DefaultCellStyle.BackColor = System.Drawing.Color.White;
                        else
                            gridPriceLists.Rows[gridPriceLists.CurrentCell.RowIndex].DefaultCellStyle.BackColor = System.Drawing.Color.LightGray;
                        gridPriceLists["Rate1", gridPriceLists.CurrentCell.RowIndex].ReadOnly = !chkBoxValue;
                        gridPriceLists["Rate2", gridPriceLists.CurrentCell.RowIndex].ReadOnly = !chkBoxValue;
                        gridPriceLists["Rate3", gridPriceLists.CurrentCell.RowIndex].ReadOnly = !chkBoxValue;
                        gridPriceLists["Rate4", gridPriceLists.CurrentCell.RowIndex].ReadOnly = !chkBoxValue;
                        gridPriceLists["IsPerHour", gridPriceLists.CurrentCell.RowIndex].ReadOnly = !chkBoxValue;
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        #endregion Subroutines

        #region Tools

        /// <summary>
        /// Offers to save when there are pending changes and the user may edit prices. Yes saves
        /// and closes. No closes without saving. Any other answer keeps the form open.
        /// </summary>
        private void frmPrices_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (DataSetHasChanges() &&
                permissionProvider.HasAccess(OpusGlobal.Instance().Permission, (Entity)Entities.Price, (OPUS.Main.Permission)GeneralPermissions.CanEdit))
            {
                DialogResult result = UserMessage.ShowQuestion(Properties.Resources.ResText_SaveChangesQuestion);
                if (result == DialogResult.Yes)
                {
                    QuickSave();
                    // QuickSave drops _dsPriceUpdates when it sends, so changes still present here
                    // mean validation failed, and the form stays open.
                    if (DataSetHasChanges())
                    {
                        e.Cancel = true;
                        return;
                    }
                    _priceUpdated = true;
                    e.Cancel = false;
                }
                else if (result == DialogResult.No)
                {
                    e.Cancel = false;
                }
                else
                {
                    e.Cancel = true;
                }
            }
        }

        /// <summary>
        /// Whether a treatmentCode is surface related or not.
        /// </summary>
        private bool isSurfaceRelated(Int32 treatmentCodeID)
        {
            switch (treatmentCodeID)
            {
                case 24500:
                case 25100:
                case 26000:
                case 26100:
                case 29600:
                case 29700:
                case 29800:
                case 29850:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Whether a treatmentCode is tooth related or not.
        /// </summary>
        private bool isToothRelated(Int32 treatmentCodeID)
        {
            switch (treatmentCodeID)
            {
                case 24400:
                case 24500:
                case 26200:
                case 26300:
                case 26400:
                case 26500:
                case 26600:
                case 28000:
                case 28200:
                case 28300:
                case 29400:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Runs UpdateRowStatus first so new ticks and unticks count as changes. This changes row
        /// states as a side effect.
        /// </summary>
        private bool DataSetHasChanges()
        {
            if (_dsPriceUpdates == null)
                return false;
            UpdateRowStatus();
            return _dsPriceUpdates.HasChanges();
        }

        /// <summary>
        /// Context-menu action on cboVAT. It clears VAT_ID in every existing, non-deleted row and
        /// empties the combo, whose handler then writes nothing because the selection is null.
        /// </summary>
        private void mnuDelete_Click(object sender, EventArgs e)
        {
            try
            {
                DataRow dr = null;

                for (int i = 0; i < _dsPriceUpdates.Tables["MyPricesView"].Rows.Count; i++)
                {
                    dr = _dsPriceUpdates.Tables["MyPricesView"].Rows[i];
                    if (dr["PricesGUID"] != System.DBNull.Value && dr.RowState != DataRowState.Deleted)
                    {
                        dr["VAT_ID"] = System.DBNull.Value;
                        cboVAT.SelectedIndex = -1;
                    }
                }
            }
            catch (Exception f)
            {
                HandleError(f);
            }
        }

        #endregion Tools

        #endregion Private Methods

        #region Public Methods

        /// <summary>
        /// Replaces designer texts and column headers with resource strings. The grid columns must
        /// already exist. Failures are only traced.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = Properties.Resources.frmPrices_Text;

                label1.Text = Properties.Resources.frmPrices_label1_Text;
                lblTreatments.Text = Properties.Resources.frmPrices_lblTreatments_Text;
                lblVat.Text = Properties.Resources.frmPrices_lblVat_Text;
                lblPriceCode.Text = Properties.Resources.frmPrices_lblPriceCode_Text;
                lblName.Text = Properties.Resources.frmPrices_lblName_Text;
                lblText.Text = Properties.Resources.frmPrices_lblText_Text;
                chkActive.Text = Properties.Resources.frmPrices_chkActive_Text;
                lblPriceGroup.Text = Properties.Resources.frmPrices_lblPriceGroup_Text;
                btnGroups.Text = Properties.Resources.frmPrices_btnGroups_Text;
                chkSurface1.Text = Properties.Resources.frmPrices_chkSurface1_Text;
                chkSurface2.Text = Properties.Resources.frmPrices_chkSurface2_Text;
                chkSurface3.Text = Properties.Resources.frmPrices_chkSurface3_Text;
                chkSurface4.Text = Properties.Resources.frmPrices_chkSurface4_Text;
                lblGroup.Text = Properties.Resources.frmPrices_lblGroup_Text;
                btnClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;


                gridPriceLists.Columns["Rate1"].HeaderText = Properties.Resources.frmRecordTexts_Col_Low;
                gridPriceLists.Columns["Rate2"].HeaderText = Properties.Resources.frmRecordTexts_Col_Medium;
                gridPriceLists.Columns["Rate3"].HeaderText = Properties.Resources.frmRecordTexts_Col_High;
                gridPriceLists.Columns["Rate4"].HeaderText = Properties.Resources.frmRecordTexts_Col_Own;
                gridPriceLists.Columns["IsPerHour"].HeaderText = Properties.Resources.frmRecordTexts_Col_Isperhour;
                gridPriceLists.Columns["PriceListName"].HeaderText = Properties.Resources.frmPrices_colPriceList_Text;

                gridPrices.Columns["PriceCode"].HeaderText = Properties.Resources.frmRecordTexts_Col_Pricecode;
                gridPrices.Columns["Description"].HeaderText = Properties.Resources.frmPrices_lblText_Text;

                gridTreatment.Columns["Name"].HeaderText = Properties.Resources.frmPrices_lblName_Text;
                gridTreatment.Columns["InternalCode"].HeaderText = Properties.Resources.frmRecordTexts_Col_Productid;
                gridTreatment.Columns["Text"].HeaderText = OPUS.UI.General.Properties.Resources.ResText_Text;
                gridTreatment.Columns["SurfaceIndex"].HeaderText = Properties.Resources.frmRecordTexts_Col_Surfaces;

                mnuDelete.Text = Properties.Resources.frmRecordTexts_ClearValue;
            }
            catch (Exception f)
            {
                Trace.WriteLine("Exception: " + f.Message);
            }

        }

        /// <summary>
        /// Ties Save and New to the store permission and Delete to the delete permission, all for
        /// the Price entity.
        /// </summary>
        private void SetPermissions()
        {
            permissionProvider.SetEntity(btnSave, (Entity)Entities.Price);
            permissionProvider.SetPermission(btnSave, (OPUS.Main.Permission)GeneralPermissions.CanStore);
            permissionProvider.SetState(btnSave, true);

            permissionProvider.SetEntity(btnNew, (Entity)Entities.Price);
            permissionProvider.SetPermission(btnNew, (OPUS.Main.Permission)GeneralPermissions.CanStore);
            permissionProvider.SetState(btnNew, true);

            permissionProvider.SetEntity(btnDelete, (Entity)Entities.Price);
            permissionProvider.SetPermission(btnDelete, (OPUS.Main.Permission)GeneralPermissions.CanDelete);
            permissionProvider.SetState(btnDelete, true);

        }

        private void btnSplitter_Click(object sender, EventArgs e)
        {
            CollapseCategoryPanel();
        }

        /// <summary>
        /// Hides or shows the left price panel. Collapsing narrows the form and moves it right by
        /// 285, the designer's splitter distance, so the edit panel stays where it was on screen.
        /// Expanding widens the form and moves it back.
        /// </summary>
        private void CollapseCategoryPanel()
        {
            if (!splitContainer.Panel1Collapsed)
            {
                Width = 580 + 27;

                splitContainer.SplitterDistance = 284;
                splitContainer.FixedPanel = FixedPanel.Panel1;
                splitContainer.Panel1Collapsed = true;

                btnSplitter.Text = "<< " + OPUS.UI.General.Properties.Resources.ResText_SplitterMore;

                //Move form from location
                Location = new Point(Location.X + 285, Location.Y);
            }
            else
            {
                Width = 865 + 27;
                splitContainer.Panel1Collapsed = false;
                btnSplitter.Text = OPUS.UI.General.Properties.Resources.ResText_SplitterLess + " >>";
                Location = new Point(Location.X - 285, Location.Y);
            }
        }

        /// <summary>
        /// Shows the form modally. It returns the dialog result, the last selected or created price
        /// GUID, and whether any save happened.
        /// </summary>
        public OpusDialogResult ShowOpusDialog()
        {
            return new OpusDialogResult(ShowDialog(), _selectedPriceGUID, _priceUpdated);
        }
        #endregion Public Methods
    }
}
