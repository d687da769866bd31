/*
 * Drives the record-text editor window. The constructor builds the form, a RecordTextData over its
 * tables, a GridHandler over both and a TabControlHandler over the grid handler, then wires the
 * buttons and combos and fills the price-list, insurance-list and category combos. Category,
 * group, price-list and insurance-list changes lead to SetDataSource being called for the current
 * _category, which rebinds the grid. Edits stay in the data set until SaveData runs, and
 * _checkCells is set true only around saves the user asks for. A macro mode, entered when macro
 * data is passed in or CmdMacro is clicked, swaps the normal toolbar for a grid of macro
 * treatments held in _dsMacro.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.Global;
using static OPUS.BusinessLogic.Facade;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using System.Data;
using OPUS.BusinessLogic.DA.EF;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Controller for the record-text form. The form itself is stored in the base class field frm
    /// and exposed with its real type through the frmRecordText property.
    /// </summary>
    public class RecordTextUI : BaseUI
    {
        /// <summary>
        /// Read in LoadSettings from the frmClientMain setting DisableFourRowsText, and copied into
        /// _fourRowsInserted whenever a surface-related text is inserted.
        /// </summary>
        internal bool _fourRows;
        /// <summary>
        /// Set from _fourRows right after a surface-related insert. CmdNew_Click clears it again
        /// right after its SaveData call, so there it is only true for the length of that save.
        /// </summary>
        internal bool _fourRowsInserted;
        /// <summary>
        /// Whether the Vat_ID grid column should be visible. It is read at construction and read
        /// again after the toolbox dialog closes with OK.
        /// </summary>
        internal bool _showVAT;
        /// <summary>
        /// True only around saves the user asks for: the Save button, the save prompt on close and
        /// the save prompt on a price-list change. Inserts, the OK button of the group window and
        /// QuickSaveAfterPriceUpdate all save with it false.
        /// </summary>
        public bool _checkCells;

        /// <summary>
        /// Owns the record-text data set and lookup tables. It is created with the form and handed
        /// to GridHandler, so both work on the same data.
        /// </summary>
        private RecordTextData _recordTextData;
        private GridHandler _gridHandler;
        private TabControlHandler _myTabControl;
        /// <summary>
        /// Group picker built once in the constructor and kept hidden between uses. HideGroups
        /// resets it, and it is closed when the main form is allowed to close.
        /// </summary>
        private frmGroups _frmGroups;
        /// <summary>
        /// Cleared by HideGroups while it unchecks items in code, so OtherCategoryListBox_ItemCheck
        /// does not forward those changes to HandleGroupsItemChecked.
        /// </summary>
        private bool _canFireCheckedEvent;
        /// <summary>
        /// Treatments of the macro being edited. Table 0 is bound to gridMacroTreatments, and this
        /// data set is what ShowDialog hands back to its caller.
        /// </summary>
        private DataSet _dsMacro;
        /// <summary>
        /// Macro being edited, or null. When it is null, SaveMacroTreatment opens frmMacro, and
        /// AddMacroTreatment stamps Guid.Empty as the macro GUID of new rows.
        /// </summary>
        private BusinessLogic.DA.EF.TreatmentMakro _trMacro;
        /// <summary>
        /// Current treatment-code category. It stays Undefined until the constructor picks
        /// Orthodonti or General, and cmbGroup changes only rebind the grid once it is set.
        /// </summary>
        private eTreatmentCodeType _category = eTreatmentCodeType.Undefined;
        /// <summary>
        /// While this is true, cmbGroup_SelectedIndexChanged returns at once without rebinding the
        /// grid.
        /// </summary>
        internal bool _loadingCmbGroupData;
        /// <summary>
        /// Shared by the three group lists through Groups_ItemCheck. It records that one item is
        /// already checked, so a second item in any of the three lists cannot be checked.
        /// </summary>
        bool _groupSelected = false;

        /// <summary>
        /// Current category, read-only for the rest of the assembly. Only
        /// cmbCategory_SelectedIndexChanged and the constructor change it.
        /// </summary>
        internal eTreatmentCodeType Category
        {
            get
            {
                return _category;
            }
        }

        /// <summary>
        /// Opens the editor outside macro mode. With tm null, SetMacroMode(null) shows the normal
        /// toolbar, and the macro grid is left with only its configured columns.
        /// </summary>
        public RecordTextUI(GridHandler.VelgDiagnoseActionDelegate velgDiagnoseHandler)
            : this(velgDiagnoseHandler, null, null) {
        }

        /// <summary>
        /// These two GUID strings start empty. The constructor assigns them to the combos'
        /// SelectedValue before the change handlers are attached, and after that each selection
        /// change overwrites them.
        /// </summary>
        internal string _selectedPriceListGUID = "";
        internal string _selectedInsuranceListGUID = "";
        /// <summary>
        /// Maximum length of the PrintOutText grid column. Editor_CellChange warns when the edited
        /// text reaches exactly this length.
        /// </summary>
        private int _printouttextMaxLength = 300;
        /// <summary>
        /// Shared global instance. It supplies the settings, permissions, active employee and web
        /// service calls used below.
        /// </summary>
        OpusGlobal _opusGlobal = OpusGlobal.Instance();

        /// <summary>
        /// The steps run in order: settings, form and helpers, macro grid and mode, button wiring,
        /// group and category setup, combos, then the remaining handlers. The price-list and
        /// insurance-list handlers are attached only after their combos have starting values. The
        /// category handler, however, is attached before the category is selected, so that
        /// selection can already run it.
        /// </summary>
        public RecordTextUI(GridHandler.VelgDiagnoseActionDelegate velgDiagnoseHandler, DataSet dsMacro, TreatmentMakro tm) {
            DataView dv = null;
            _dsMacro = dsMacro;
            _trMacro = tm;

            // Loads _fourRows and _showVAT before any insert or toolbox action can read them.
            LoadSettings();

            // Init
            frmRecordText = new frmRecordText(this);
            // RecordTextData needs the form, GridHandler needs the form and the data, and
            // TabControlHandler needs the grid handler, so the three are built in this order.
            _recordTextData = new RecordTextData(frmRecordText);
            _gridHandler = new GridHandler(frmRecordText, _recordTextData, velgDiagnoseHandler, tm);
            _myTabControl = new TabControlHandler(_gridHandler, frmRecordText.RecordTextTabControl);

            // Init grid macro treatments
            ConfigureGridTreatments();
            // Only existing macro data is bound. With null, the macro grid keeps just the two
            // columns set up by ConfigureGridTreatments.
            if (dsMacro != null)
                FillMacroTreatmentList(ref _dsMacro);

            // A non-null macro turns macro mode on even when its GUID is Guid.Empty, because
            // SetMacroMode tests only for null.
            if (tm == null)
                SetMacroMode(null);
            else
                SetMacroMode(tm.TreatmentMakroGUID);

            // Event Handlers
            frmRecordText.CmdNew.Click += new EventHandler(CmdNew_Click);
            frmRecordText.CmdSave.Click += new EventHandler(CmdSave_Click);
            frmRecordText.CmdDelete.Click += new EventHandler(CmdDelete_Click);
            frmRecordText.CmdSearch.Click += new EventHandler(CmdSearch_Click);
            frmRecordText.CmdPrint.Click += new EventHandler(CmdPrint_Click);
            frmRecordText._cmdPrintPricelist.Click += new EventHandler(CmdPrintPricelist_Click);
            frmRecordText.CmdFilter.Click += new EventHandler(CmdFilter_Click);
            frmRecordText.CmdExcel.Click += new EventHandler(CmdExcel_Click);
            frmRecordText.CmdDeleteMacro.Click += new EventHandler(CmdDeleteMacro_Click);
            frmRecordText.CmdSaveMacro.Click += new EventHandler(CmdSaveMacro_Click);
            frmRecordText.FormClosing += new FormClosingEventHandler(frmRecordText_FormClosing);
            frmRecordText.CmdMacro.Click += new EventHandler(CmdMacro_Click);
            frmRecordText.KeyDown += new KeyEventHandler(frmRecordText_KeyDown);

            // Fill group combo - default value Treatments
            RecTextData.FillCmbGroups(eTreatmentCodeType.General);
            // Binding starts as General. Selecting the category near the end of the constructor
            // can run cmbCategory_SelectedIndexChanged, which refills the groups and binds again
            // for that category.
            RecTextData.SetDataSource(eTreatmentCodeType.General);

            GrdHandler.ConfigureLookups();
            TabHandler.InsertFirstPage();

            // Init group form
            _frmGroups = new frmGroups();
            // The shared group window is set to single selection and hidden until it is needed.
            _frmGroups.shorOrtho(false);
            _frmGroups.SetSingleSelectionMode();
            _frmGroups.Hide();

            // All three lists share Groups_ItemCheck, which keeps at most one item checked across
            // them.
            _frmGroups.SurfaceRelatedListBox.ItemCheck += new ItemCheckEventHandler(Groups_ItemCheck);
            _frmGroups.NonSurfaceRelatedListBox.ItemCheck += new ItemCheckEventHandler(Groups_ItemCheck);
            _frmGroups.OtherCategoryListBox.ItemCheck += new ItemCheckEventHandler(Groups_ItemCheck);

            _frmGroups.CmdOk.Click += new EventHandler(CmdOk_Click);
            _frmGroups.CmdCancel.Click += new EventHandler(CmdCancel_Click);
            // When the group window closes, the first tab and the grid get the focus back.
            _frmGroups.Closing += new System.ComponentModel.CancelEventHandler(_frmGroups_Closing);

            frmRecordText.CmdClose.Click += new EventHandler(RecordTextForm_CmdClose_Click);

            // Only active price lists are offered. The list is empty if no price list is
            // active.
            var priceListQuery = from o in _recordTextData._recordTextTables.Tables["PriceList"].AsEnumerable()
                                 where o.Field<bool>("Active") == true
                                 select o;

            frmRecordText.cmbPriceList.DisplayMember = "Name";
            frmRecordText.cmbPriceList.ValueMember = "PriceListGUID";
            // CopyToDataTable throws on an empty sequence, so when no price list is active the
            // code binds a Clone of the table instead, which has the same columns and no rows.
            frmRecordText.cmbPriceList.DataSource = priceListQuery.Any() ? priceListQuery.CopyToDataTable() : _recordTextData._recordTextTables.Tables["PriceList"].Clone();
            // This is set before cmbPriceList_SelectedValueChanged is attached, so the starting
            // value does not trigger a save prompt or a reload.
            frmRecordText.cmbPriceList.SelectedValue = _selectedPriceListGUID;

            dv = new DataView(_recordTextData._recordTextTables.Tables["InsuranceList"]);
            // Insurance lists are shown newest first, sorted by StartDate in descending order.
            dv.Sort = "StartDate DESC";
            frmRecordText.cmbInsuranceList.DataSource = dv;
            frmRecordText.cmbInsuranceList.DisplayMember = "Name";
            // Insurance rows are keyed by their PriceListGUID column, and that value is what
            // becomes _selectedInsuranceListGUID.
            frmRecordText.cmbInsuranceList.ValueMember = "PriceListGUID";

            // The grid column enforces the same limit that Editor_CellChange compares against.
            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PrintOutText"].MaxLength = _printouttextMaxLength;

            frmRecordText.cmbInsuranceList.SelectedValue = _selectedInsuranceListGUID;

            // Both handlers are attached only now, so the starting values set above do not run the
            // save prompt, the reload or the price refresh.
            frmRecordText.cmbPriceList.SelectedValueChanged += new EventHandler(cmbPriceList_SelectedValueChanged);
            frmRecordText.cmbInsuranceList.SelectedValueChanged += new EventHandler(cmbInsuranceList_SelectedValueChanged);

            frmRecordText._cmdToolBox.Click += new EventHandler(_cmdToolBox_Click);
            frmRecordText.cmbCategory.SelectedIndexChanged += new EventHandler(cmbCategory_SelectedIndexChanged);
            frmRecordText.cmbGroup.SelectedIndexChanged += new EventHandler(cmbGroup_SelectedIndexChanged);
            frmRecordText.gridMacroTreatments.SelectionChanged += new EventHandler(gridMacroTreatments_SelectionChanged);
            frmRecordText.cmbNumberOfTreatment.SelectedIndexChanged += new EventHandler(cmbNumberOfTreatment_SelectionChanged);

            // Orthodontists start in the Orthodonti category and all other employees start in
            // General. Setting SelectedIndex runs cmbCategory_SelectedIndexChanged when the index
            // actually changes, and that handler sets up the tabs, the columns and the binding.
            if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
            {
                int index = frmRecordText.cmbCategory.IndexOfTreatmentCodeType(eTreatmentCodeType.Orthodonti);
                frmRecordText.cmbCategory.SelectedIndex = index;
                // Also assigned directly, so _category holds the chosen value even when the
                // SelectedIndex assignment raises no change event.
                _category = eTreatmentCodeType.Orthodonti;
            }
            else
            {
                int index = frmRecordText.cmbCategory.IndexOfTreatmentCodeType(eTreatmentCodeType.General);
                frmRecordText.cmbCategory.SelectedIndex = index;
                _category = eTreatmentCodeType.General;
            }

            // Colours the insurance columns after the data is bound. The price-list and
            // insurance-list handlers repeat these calls after every reload.
            GrdHandler.SetInsuranceGUIDColor();
            GrdHandler.SetInsurance2GUIDColor();
            
            frmRecordText.RecordTextGrid.UltraGrid.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns;

            // Save starts disabled. CmdDelete_Click enables it after removing rows, and a
            // price-list change disables it again.
            frmRecordText.CmdSave.Enabled = false;
            // Hooks the grid's cell edits so Editor_CellChange can warn when the print-out text
            // reaches the maximum length.
            GrdHandler.RecordTextGrid.UltraGrid.CellChange += new CellEventHandler(Editor_CellChange);
        }

        /// <summary>
        /// Copies the chosen count into the Number column of every selected macro row. It runs only
        /// while the combo has focus, so the Text assignment made in
        /// gridMacroTreatments_SelectionChanged does not write back into the rows.
        /// </summary>
        private void cmbNumberOfTreatment_SelectionChanged(object sender, EventArgs e)
        {
            DataRowView drv = null;

            if (((ComboBox)sender).Focused == false)
                return;

            foreach(DataGridViewRow dgvr in frmRecordText.gridMacroTreatments.SelectedRows)
            {
                drv = dgvr.DataBoundItem as DataRowView;
                if(drv != null)
                {
                    // BeginEdit and EndEdit wrap the change so it is committed to the underlying
                    // DataRow at once.
                    drv.BeginEdit();
                    // The combo text must parse as an int, otherwise int.Parse throws a
                    // FormatException.
                    drv["Number"] = int.Parse(frmRecordText.cmbNumberOfTreatment.Text.ToString());
                    drv.EndEdit();
                }
            }
        }

        /// <summary>
        /// For each selected macro row, this hides the count controls and shows them again only
        /// when the row's treatment code ID is in the fixed list below, loading the row's Number
        /// into the count combo. With several rows selected, the last row processed decides whether
        /// the controls are visible and what count they show. With no rows selected, the controls
        /// keep their current state.
        /// </summary>
        private void gridMacroTreatments_SelectionChanged(object sender, EventArgs e)
        {
            DataRowView drv = null;
            Guid treatmentGUID;
            string number = "";

            foreach (DataGridViewRow dgvr in frmRecordText.gridMacroTreatments.SelectedRows)
            {
                drv = dgvr.DataBoundItem as DataRowView;
                if (drv != null)
                {
                    number = drv["Number"].ToString();
                    // Treatment_GUID is read through ToString and Guid.Parse, so a DBNull value
                    // (which prints as an empty string) would throw here.
                    treatmentGUID = Guid.Parse(drv["Treatment_GUID"].ToString());

                    // Looks up the treatment code ID for the treatment GUID. The result goes
                    // through ToString and int.Parse, so it must print as a whole number.
                    int treatmentCodeID =  int.Parse(Macro.GetTreatmentCodeIDTreatmentGUID(treatmentGUID).ToString());

                    frmRecordText.NumberOfTreatments.Visible = false;
                    frmRecordText.lblNumberOfTreatment.Visible = false;

                    // Only these code IDs get an editable count. Any other ID leaves the count
                    // label and combo hidden.
                    switch (treatmentCodeID)
	                {
                        case 24100:
                        case 25000:
                        case 24000:
                        case 25500:
                        case 24300:
                        case 25200:
                        case 24200:
                        case 29330:
                        case 29300:
                        case 29310:
                        case 29320:
                        case 29396:
                        case 29393:
                        case 29350:
                            frmRecordText.NumberOfTreatments.Visible = true;
                            frmRecordText.lblNumberOfTreatment.Visible = true;
                            // An empty Number, including DBNull because it prints as an empty
                            // string, is shown as 1.
                            if(number == "")
                                number = "1";
                            frmRecordText.cmbNumberOfTreatment.Text = number;
                            break;
	                }
                }
            }
        }

        /// <summary>
        /// Pressing Back or Delete asks the grid handler to clear the item in the active cell, but
        /// only when that cell is in one of the material-type lookup columns or one of the matching
        /// drop-downs is open. Other keys, and cells in other columns, are left alone.
        /// </summary>
        private void frmRecordText_KeyDown(object sender, KeyEventArgs e)
        {
            if (GrdHandler.RecordTextGrid.UltraGrid.ActiveCell != null)
            {
                if (GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "Material_GUID" ||
                frmRecordText.MaterialDropDown.IsDroppedDown ||
                GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "Bonding_GUID" ||
                frmRecordText.BondingDropDown.IsDroppedDown ||
                GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "Etch_GUID" ||
                frmRecordText.EtchDropDown.IsDroppedDown ||
                GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "Liner_GUID" ||
                frmRecordText.ForingDropDown.IsDroppedDown ||
                GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "Cement_GUID" ||
                frmRecordText.CementDropDown.IsDroppedDown ||
                GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "System_GUID" ||
                frmRecordText.SystemDropDown.IsDroppedDown ||
                GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "Irrigation_GUID" ||
                frmRecordText.IrrigationDropDown.IsDroppedDown ||
                GrdHandler.RecordTextGrid.UltraGrid.ActiveCell.Column.Key == "TopFilling_GUID" ||
                frmRecordText.TopFillingDropDown.IsDroppedDown)
                {
                    if (e.KeyCode == Keys.Back || e.KeyCode == Keys.Delete)
                    {
                        GrdHandler.DeleteItem(GrdHandler.RecordTextGrid.UltraGrid.ActiveCell);
                    }
                }
            }
        }

        /// <summary>
        /// Runs when the form is shown from ShowDialog. It selects the third tab (index 2) and
        /// shows a hint about adding predefined texts.
        /// </summary>
        void frmRecordText_Shown(object sender, EventArgs e)
        {
            frmRecordText.RecordTextTabControl.SelectedIndex = 2;
            UserMessage.ShowInformation(Resources.frmRecordText_Information_AddPredfinedTexts);
        }

        /// <summary>
        /// Makes the form 40 pixels smaller than the parent in each direction, for example 984 by
        /// 728 for a 1024 by 768 parent, and shows it modally. It always returns OK together with
        /// the current _dsMacro, whatever the form's own result was. The Shown handler is attached
        /// only for this call and removed afterwards, so repeated calls do not stack it.
        /// </summary>
        public OpusDialogResult ShowDialog(Form parent) {
            frmRecordText.Height = parent.Height - 40;
            frmRecordText.Width = parent.Width - 40;

            frmRecordText.Shown += new EventHandler(frmRecordText_Shown);
            frmRecordText.ShowDialog();
            frmRecordText.Shown -= new EventHandler(frmRecordText_Shown);

            return new OpusDialogResult(DialogResult.OK, _dsMacro);
        }

        /// <summary>
        /// Rebinds the grid for the current category when the group combo changes. Nothing happens
        /// while the combo is being loaded or before a category is chosen, and any exception is
        /// passed to HandleError.
        /// </summary>
        private void cmbGroup_SelectedIndexChanged(object sender, EventArgs e) {
            try {
                
                if (_loadingCmbGroupData) return;
                
                if (_category != eTreatmentCodeType.Undefined) {
                    _recordTextData.SetDataSource(_category);
                }
                
            } catch (System.Exception ex) {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Both values come from the frmClientMain panel and are unboxed straight to bool, so a
        /// setting that is not stored as a bool would throw an InvalidCastException.
        /// </summary>
        private void LoadSettings()
        {
            _fourRows = (bool)_opusGlobal.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmClientMain, (byte)OPUS.Global.OpusGlobal.SettingIDs.DisableFourRowsText);
            _showVAT = (bool)_opusGlobal.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmClientMain, (byte)OPUS.Global.OpusGlobal.SettingIDs.RecordTxtToolBox_ShowWAT);
        }

        /// <summary>
        /// Asks for a target .xls file, exports the whole record-text grid with the grid's Excel
        /// exporter and then reports the path. Cancelling the file dialog exports nothing.
        /// </summary>
        void CmdExcel_Click(object sender, EventArgs e)
        {
            try
            {
                SaveFileDialog ofd = new SaveFileDialog();
                ofd.Filter = "Excel (*.xls)|*.xls";
                ofd.DefaultExt = "xls";
                ofd.AddExtension = true;
                if (ofd.ShowDialog(this.frm) == DialogResult.OK)
                {
                    Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter excelExporter = new Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter();

                    excelExporter.Export(GrdHandler.RecordTextGrid.UltraGrid, ofd.FileName);

                    // The resource text contains literal backslash-n pairs, which are turned into
                    // real line breaks here.
                    string strMessage = string.Format(Resources.frmRecordTexts_Exported, ofd.FileName).Replace("\\n", "\n");
                    UserMessage.ShowInformation(this.frm, strMessage);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Delegates to SaveMacroTreatment and shows any exception message to the user.
        /// </summary>
        void CmdSaveMacro_Click(object sender, EventArgs e)
        {
            try
            {
                SaveMacroTreatment();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this.frm, ex.Message);
            }
        }

        void CmdDeleteMacro_Click(object sender, EventArgs e)
        {
            try
            {
                // Without a selected macro row there is nothing to delete.
                if (frmRecordText.gridMacroTreatments.SelectedRows.Count < 1)
                    return;

                DeleteMacroTreatment();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this.frm, ex.Message);
            }
        }

        /// <summary>
        /// Starts a new, unnamed macro. It disables this button, captions the macro box as having
        /// no macro, loads the treatments stored under Guid.Empty, rebinds the macro grid and turns
        /// macro mode on. _trMacro is not changed, so when it is null a later save opens frmMacro
        /// with these rows.
        /// </summary>
        void CmdMacro_Click(object sender, EventArgs e)
        {
            try
            {
                frmRecordText.CmdMacro.Enabled = false;
                frmRecordText.grpMacro.Text = Resources.frmRecordTexts_grpMacro_None;
                _dsMacro = Macro.GetTreatmentsByMacro(Guid.Empty);
                FillMacroTreatmentList(ref _dsMacro);
                SetMacroMode(Guid.Empty);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this.frm, ex.Message);
            }
        }

        /// <summary>
        /// Clears every column filter in the grid's top band. It never sets a filter.
        /// </summary>
        void CmdFilter_Click(object sender, EventArgs e)
        {
            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].ColumnFilters.ClearAllFilters();
        }

        /// <summary>
        /// Applies the chosen category. It sets price-list visibility and TreatmentCode_ID editing
        /// for that category, adjusts which tab pages are present, sets the PrintOutText and Name
        /// column headers, and then refills the group combo and binds the grid. With an index of -1
        /// or a null value, only InsertFirstPage runs.
        /// </summary>
        void cmbCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                int index = frmRecordText.cmbCategory.SelectedIndex;
                // SelectedValue is cast to a nullable enum, so an empty selection becomes null
                // here instead of throwing.
                var treatmentCategory = (eTreatmentCodeType?)frmRecordText.cmbCategory.SelectedValue;

                if (index != -1 && treatmentCategory != null)
                {
                    _category = (eTreatmentCodeType)treatmentCategory;

                    // General is the only listed category where TreatmentCode_ID is read-only with
                    // its button shown when a cell is activated. General, Orthodonti, Plastbaand
                    // and the default case show the price list, and every other listed category
                    // hides it.
                    switch (_category)
                    {
                        case eTreatmentCodeType.General:
                            this.frmRecordText.cmbPriceList.Visible = true;
                            this.frmRecordText.lblPriceList.Visible = true;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.NoEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnCellActivate;
                            break;
                        case eTreatmentCodeType.Diagnostics:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Surgery:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Periodontitt:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Orthodonti:
                            this.frmRecordText.cmbPriceList.Visible = true;
                            this.frmRecordText.lblPriceList.Visible = true;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Snt:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.RealFagomraadet:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Motiv:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Katekis:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Fusk:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.SLT:
                            this.frmRecordText.cmbPriceList.Visible = false;
                            this.frmRecordText.lblPriceList.Visible = false;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        case eTreatmentCodeType.Plastbaand:
                            this.frmRecordText.cmbPriceList.Visible = true;
                            this.frmRecordText.lblPriceList.Visible = true;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.AllowEdit;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter;
                            break;
                        // An unlisted value is treated as General for _category, but the column
                        // becomes Disabled instead of NoEdit and its button style keeps whatever
                        // it was before.
                        default:
                            this.frmRecordText.cmbPriceList.Visible = true;
                            this.frmRecordText.lblPriceList.Visible = true;
                            _category = eTreatmentCodeType.General;
                            GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["TreatmentCode_ID"].CellActivation = Activation.Disabled;
                            break;
                    }

                    // Diagnostics and Periodontitt remove tabs 1 and 2. Katekis, Fusk,
                    // RealFagomraadet, Surgery, Motiv and Snt remove tabs 1, 2 and 3. Any other
                    // category adds tabs back depending on how many pages remain: with 1 page left
                    // (for example after Surgery removed three of four) it adds 1, 2 and 3; with 2
                    // pages left it adds 1 and 2; with 3 pages left it adds 1. Any other page
                    // count adds nothing.
                    if (_category == eTreatmentCodeType.Diagnostics || _category == eTreatmentCodeType.Periodontitt)
                    {
                        TabHandler.RemoveTab(1);
                        TabHandler.RemoveTab(2);
                    }
                    else if (_category == eTreatmentCodeType.Katekis || _category == eTreatmentCodeType.Fusk || _category == eTreatmentCodeType.RealFagomraadet || _category == eTreatmentCodeType.Surgery || _category == eTreatmentCodeType.Motiv || _category == eTreatmentCodeType.Snt)
                    {
                        TabHandler.RemoveTab(1);
                        TabHandler.RemoveTab(2);
                        TabHandler.RemoveTab(3);
                    }
                    else if (TabHandler.TabControl.TabPages.Count == 2)
                    {
                        TabHandler.AddTab(1);
                        TabHandler.AddTab(2);
                    }
                    else if (TabHandler.TabControl.TabPages.Count == 1)
                    {
                        TabHandler.AddTab(1);
                        TabHandler.AddTab(2);
                        TabHandler.AddTab(3);
                    }
                    else if (TabHandler.TabControl.TabPages.Count == 3)
                    {
                        TabHandler.AddTab(1);
                    }

                    // Editor_CellChange compares the column header with these two captions to
                    // decide whether the print-out length warning applies.
                    if (_category == eTreatmentCodeType.Diagnostics)
                    {
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PrintOutText"].Header.Caption = Resources.frmRecordTexts_Col_Printouttext_DiagnosisMode;
                    }
                    else
                    {
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PrintOutText"].Header.Caption = Resources.frmRecordTexts_Col_Printouttext;
                    }

                    // Katekis moves the Name column to position 2 under its own header. Every
                    // other category gives it the appointment-book caption and pushes it to
                    // position 199. The width is 200 in both cases.
                    if (_category == eTreatmentCodeType.Katekis)
                    {
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Name"].Header.Caption = Resources.frmRecordTexts_Col_Header;
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Name"].Header.VisiblePosition = 2;
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Name"].Width = 200;
                    }
                    else
                    {
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Name"].Header.Caption = Resources.frmRecordTexts_Col_AppbookText;
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Name"].Header.VisiblePosition = 199;
                        GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Name"].Width = 200;
                    }


                    // Groups are refilled before SetDataSource, so the grid is bound after the
                    // group combo already matches the new category.
                    RecTextData.FillCmbGroups(_category);
                    RecTextData.SetDataSource(_category);
                }

                // This runs whether or not a category could be read above.
                TabHandler.InsertFirstPage();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Warns the user when the text being edited in the print-out column reaches exactly the
        /// maximum length, for example when a 299-character text gets one more character and
        /// becomes 300. It does nothing unless the column header shows one of the two print-out
        /// captions set by cmbCategory_SelectedIndexChanged. Because the test is equality, every
        /// further cell change that leaves the text at 300 warns again.
        /// </summary>
        void Editor_CellChange(object sender, CellEventArgs e)
        {
            UltraGridColumn printOut = GrdHandler.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["PrintOutText"];
            if (printOut.Header.Caption != Resources.frmRecordTexts_Col_Printouttext && printOut.Header.Caption != Resources.frmRecordTexts_Col_Printouttext_DiagnosisMode)
                return;

            if (printOut.Editor.IsInEditMode && printOut.Editor.TextLength == _printouttextMaxLength)
                UserMessage.ShowWarning(this.frmRecordText, Resources.frmRecordTexts_printoutText_MaxLength300);
        }

        /// <summary>
        /// Opens the toolbox settings dialog. On OK it reloads the settings, and when the third tab
        /// (index 2) is selected it shows or hides Vat_ID to match _showVAT. On any other tab the
        /// column is left as it is.
        /// </summary>
        void _cmdToolBox_Click(object sender, EventArgs e)
        {
            frmRecordTextToolBox frmToolBox = new frmRecordTextToolBox();

            if (frmToolBox.ShowDialog(frmRecordText) == DialogResult.OK)
            {
                LoadSettings();
                if (frmRecordText.RecordTextTabControl.SelectedIndex == 2)
                    this.frmRecordText.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Vat_ID"].Hidden = !_showVAT;
            }
        }

        /// <summary>
        /// Records the new price list, offers to save pending edits, then reloads the tables, binds
        /// again for the current category, shows the new prices, recolours the insurance columns
        /// and disables Save. A null SelectedValue is ignored. If the user answers No, no save
        /// happens and the reload runs straight away.
        /// </summary>
        void cmbPriceList_SelectedValueChanged(object sender, EventArgs e)
        {
            if (frmRecordText.cmbPriceList.SelectedValue == null)
                return;

            // The GUID is stored before the save prompt, so it already holds the new list while
            // SaveData and the reload run.
            _selectedPriceListGUID = frmRecordText.cmbPriceList.SelectedValue.ToString();

            if (RecTextData.RecordTextDataSet.HasChanges())
            {
                if (UserMessage.ShowQuestion(Resources.ResText_SaveChangesQuestion) == DialogResult.Yes)
                {
                    _checkCells = true;
                    try
                    {
                        RecTextData.SaveData();
                    }
                    catch (Exception ex)
                    {
                        this.HandleError(ex);
                        // If the save fails, the reload below is skipped and the unsaved edits
                        // stay in the data set.
                        return;
                    }
                    finally
                    {
                        // _checkCells is set only around SaveData, so cell validation applies to this
                        // user-initiated save only. The flag is cleared even if SaveData throws.
                        _checkCells = false;
                    }
                }
            }

            RecTextData.RefreshRecordTextTables();
            this.frmRecordText.RecordTextGrid.UltraGrid.Refresh();

            RecTextData.SetDataSource(_category);
            
            this.GrdHandler.ShowNewPrices();
            GrdHandler.SetInsuranceGUIDColor();
            GrdHandler.SetInsurance2GUIDColor();
            
            // Save is disabled after the reload, since the freshly loaded data has no edits yet.
            this.frmRecordText.CmdSave.Enabled = false;
        }

        /// <summary>
        /// Follows the same reload and price refresh as the price-list handler, but without a save
        /// prompt and without changing whether Save is enabled.
        /// </summary>
        void cmbInsuranceList_SelectedValueChanged(object sender, EventArgs e)
        {
            if (this.frmRecordText.cmbInsuranceList.SelectedValue == null)
                return;

            _selectedInsuranceListGUID = this.frmRecordText.cmbInsuranceList.SelectedValue.ToString();

            RecTextData.RefreshRecordTextTables();
            this.frmRecordText.RecordTextGrid.UltraGrid.Refresh();

            RecTextData.SetDataSource(_category);

            this.GrdHandler.ShowNewPrices();
            GrdHandler.SetInsuranceGUIDColor();
            GrdHandler.SetInsurance2GUIDColor();
        }

        /// <summary>
        /// Forwards to HandleGroupsItemChecked unless HideGroups is in the middle of unchecking
        /// items.
        /// </summary>
        void OtherCategoryListBox_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (this._canFireCheckedEvent)
                HandleGroupsItemChecked(sender, e);
        }

        /// <summary>
        /// Closing through Close runs frmRecordText_FormClosing, so the save prompt also appears
        /// for this button.
        /// </summary>
        void RecordTextForm_CmdClose_Click(object sender, EventArgs e)
        {
            this.frmRecordText.Close();
        }

        /// <summary>
        /// The close is cancelled when OkToClose returns false, which happens when the user cancels
        /// the save prompt. Otherwise the form result is set to OK and the group window is closed
        /// as well. If OkToClose throws, the error goes to HandleError and e.Cancel keeps the value
        /// it had when the event started.
        /// </summary>
        void frmRecordText_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                if (OkToClose())
                {
                    frmRecordText.DialogResult = DialogResult.OK;
                    _frmGroups.Close();
                    e.Cancel = false;
                }
                else
                    e.Cancel = true;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Builds the print data set from the visible grid rows and opens a report generator window
        /// without blocking this form.
        /// </summary>
        void CmdPrint_Click(object sender, EventArgs e)
        {
            try
            {
                frmReportGenerator frm = new frmReportGenerator(getDataSetToPrint());
                frm.Show();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Prints only priced rows: it drops rows whose PriceCode is null or empty, and rows where
        /// Rate1 through Rate4 are all null.
        /// </summary>
        void CmdPrintPricelist_Click(object sender, EventArgs e)
        {
            try
            {
                DataSet tmpDataSet = getDataSetToPrint();
                DataRow tmpRow = null;
                // The row count is read again on each pass, because deleting rows shrinks the
                // table during the loop.
                for (int i = 0; i < tmpDataSet.Tables["RecordTextView"].Rows.Count; i++)
                {
                    tmpRow = tmpDataSet.Tables["RecordTextView"].Rows[i];
                    if(tmpRow["PriceCode"] == DBNull.Value)
                    {
                        tmpRow.Delete();
                        // Rows copied in by getDataSetToPrint are in the Added state, so Delete
                        // removes them from the collection at once. The i-- makes the loop read
                        // the row that moved into this index. For example, with rows A (no price
                        // code) and B, A is deleted at i=0, i becomes -1, and the next pass reads
                        // B at i=0.
                        i--;
                    }
                    else if(tmpRow["PriceCode"].ToString() == "")
                    {
                        tmpRow.Delete();
                        i--;
                    }
                    else if(tmpRow["Rate1"] == DBNull.Value && tmpRow["Rate2"] == DBNull.Value && tmpRow["Rate3"] == DBNull.Value && tmpRow["Rate4"] == DBNull.Value)
                    {
                        tmpRow.Delete();
                        i--;
                    }
                }

                // Commits the remaining rows as Unchanged before they are given to the report.
                tmpDataSet.AcceptChanges();

                frmReportGenerator frm = new frmReportGenerator(tmpDataSet);
                frm.Show();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// First commits any cell edit still in progress, so HasChanges sees it. The save prompt
        /// appears only when there are changes and the user has edit permission on record-text
        /// treatments; otherwise the form closes and pending edits are not saved. Yes saves with
        /// cell checks and closes, No closes without saving, and Cancel or any other answer keeps
        /// the form open.
        /// </summary>
        private bool OkToClose()
        {
            if (this.frmRecordText.RecordTextGrid.UltraGrid.ActiveCell != null)
                this.frmRecordText.RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.ExitEditMode);
            this.frmRecordText.RecordTextGrid.UltraGrid.UpdateData();

            if (_recordTextData.RecordTextDataSet.HasChanges() && _opusGlobal.Permission.HasAccess(Entity.Record_text_Treatments, Permission.Edit))
            {
                DataTable dtChanges = _recordTextData.RecordTextDataSet.Tables["RecordTextView"].GetChanges();

                switch (UserMessage.ShowQuestion(Resources.ResText_SaveChangesQuestion))
                {
                    case DialogResult.Yes:
                        _checkCells = true;
                        _recordTextData.SaveData();
                        _checkCells = false;
                        return true;
                    case DialogResult.No:
                        return true;
                    case DialogResult.Cancel:
                        return false;
                    default:
                        return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Saves pending changes with cell checks off, the same way inserts are saved.
        /// </summary>
        public void QuickSaveAfterPriceUpdate()
        {
            _checkCells = false;
            _recordTextData.SaveData();
        }

        /// <summary>
        /// Binds the macro grid to the first table of ds, and ignores a null data set or one
        /// without tables. DataSource is cleared before DataMember changes, so the new member name
        /// is never checked against the previous source.
        /// </summary>
        private void FillMacroTreatmentList(ref DataSet ds)
        {
            if (ds == null || ds.Tables.Count < 1)
                return;
            frmRecordText.gridMacroTreatments.DataSource = null;
            frmRecordText.gridMacroTreatments.DataMember = ds.Tables[0].TableName;
            frmRecordText.gridMacroTreatments.DataSource = ds;
        }

        /// <summary>
        /// AutoGenerateColumns is switched off first, so binding shows only these two columns. Text
        /// fills the remaining width and InternalCode stays 100 pixels wide.
        /// </summary>
        private void ConfigureGridTreatments()
        {
            frmRecordText.gridMacroTreatments.AutoGenerateColumns = false;

            frmRecordText.gridMacroTreatments.Columns.Add("Text", Resources.frmRecordText_GridMacro_Header_Name);
            frmRecordText.gridMacroTreatments.Columns["Text"].DataPropertyName = "Text";
            frmRecordText.gridMacroTreatments.Columns["Text"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            frmRecordText.gridMacroTreatments.Columns.Add("InternalCode", Resources.frmRecordText_GridMacro_Header_ProductCode);
            frmRecordText.gridMacroTreatments.Columns["InternalCode"].DataPropertyName = "InternalCode";
            frmRecordText.gridMacroTreatments.Columns["InternalCode"].Width = 100;
        }

        /// <summary>
        /// Any non-null GUID, Guid.Empty included, turns macro mode on, and null turns it off. In
        /// macro mode the normal toolbar buttons are hidden and the macro box with its save and
        /// delete buttons is shown; outside it, the reverse. The box caption is changed here only
        /// when _trMacro exists, which is why CmdMacro_Click sets the caption itself.
        /// </summary>
        private void SetMacroMode(Guid? treatmentMacroGUID)
        {
            bool showMacro = false;
            if (treatmentMacroGUID != null)
            {
                showMacro = true;
            }

            if (_trMacro != null)
            {
                if(_trMacro.TreatmentMakroGUID == Guid.Empty)
                    frmRecordText.grpMacro.Text = Resources.frmRecordTexts_grpMacro_None;
                else
                    frmRecordText.grpMacro.Text = Resources.frmRecordTexts_grpMacro_Selected + " " + _trMacro.MakroName;
            }

            frmRecordText.CmdNew.Visible = !showMacro;
            frmRecordText.CmdSave.Visible = !showMacro;
            frmRecordText.CmdDelete.Visible = !showMacro;
            frmRecordText.CmdMacro.Visible = !showMacro;
            frmRecordText.CmdFilter.Visible = !showMacro;
            frmRecordText.CmdPrint.Visible = !showMacro;
            frmRecordText.CmdExcel.Visible = !showMacro;
            frmRecordText.CmdSearch.Visible = !showMacro;

            frmRecordText.grpMacro.Visible = showMacro;
            frmRecordText.CmdDeleteMacro.Visible = showMacro;
            frmRecordText.CmdSaveMacro.Visible = showMacro;
            frmRecordText._cmdToolBox.Visible = !showMacro;
            frmRecordText._cmdPrintPricelist.Visible = !showMacro;
            frmRecordText.CmdTreatmentlist.Visible = !showMacro;
            frmRecordText.CmdSupply.Visible = !showMacro;
        }

        /// <summary>
        /// Closes the editor in both cases. When no macro object exists, it then opens frmMacro
        /// modally with the collected treatments and this form. Close runs
        /// frmRecordText_FormClosing, so the save prompt for record-text edits can appear before
        /// frmMacro opens.
        /// </summary>
        private void SaveMacroTreatment()
        {
            if (_trMacro == null)
            {
                frmRecordText.Close();

                frmMacro frm = new frmMacro(_dsMacro, frmRecordText);
                frm.ShowDialog();

                return;
            }

            frmRecordText.Close();
        }

        /// <summary>
        /// Marks every selected macro row as deleted in _dsMacro. Rows that were added and never
        /// accepted disappear at once, while other rows stay in the Deleted state until the changes
        /// are accepted.
        /// </summary>
        private void DeleteMacroTreatment()
        {
            DataRowView drv = null;

            foreach (DataGridViewRow dgvr in frmRecordText.gridMacroTreatments.SelectedRows)
            {
                drv = dgvr.DataBoundItem as DataRowView;
                if (drv != null)
                    drv.Delete();
            }
        }

        /// <summary>
        /// Adds a row to table 0 of _dsMacro with Priority and Number set to 1 and the current
        /// macro's GUID, or Guid.Empty when no macro object exists, then binds the macro grid
        /// again. _dsMacro must not be null and its first table must have all of these columns.
        /// </summary>
        public void AddMacroTreatment(Guid treatmentGUID,
                                      string icd10Code,
                                      string text,
                                      string diagnosisCode,
                                      string internalCode)
        {
            DataRow newMacroTreatment = _dsMacro.Tables[0].NewRow();

            newMacroTreatment["Treatment_GUID"] = treatmentGUID;
            newMacroTreatment["TreatmentMakro_GUID"] = (_trMacro == null ? Guid.Empty : _trMacro.TreatmentMakroGUID);
            newMacroTreatment["ICD10CODE"] = icd10Code;
            newMacroTreatment["Text"] = text;
            newMacroTreatment["DiagnosisCode"] = diagnosisCode;
            newMacroTreatment["Priority"] = 1;
            newMacroTreatment["InternalCode"] = internalCode;
            newMacroTreatment["Number"] = 1;

            _dsMacro.Tables[0].Rows.Add(newMacroTreatment);

            FillMacroTreatmentList(ref _dsMacro);
        }

        /// <summary>
        /// Returns true only when the selected insurance-list GUID string equals this one fixed
        /// GUID. The comparison is on strings, so the case and format must match exactly.
        /// </summary>
        private bool ReferencePriceListHasReferencePrice2()
        {
            if (_selectedInsuranceListGUID == "5686a584-0e25-11e2-9ad6-a3ba6188709b")
                return true;

            return false;
        }

        /// <summary>
        /// Builds a separate print copy. It clones the schema of the record-text data set, adds
        /// text and reference-price columns, and marks columns with extended properties (Hidden,
        /// Checked, AutoSize, GroupBy, Name) that travel with the set to frmReportGenerator. It
        /// then copies each visible data row of the grid, fills in the insurance, insurance-type
        /// and treatment-code texts from the lookup tables, and moves TreatmentCodeText to the
        /// first column.
        /// </summary>
        private DataSet getDataSetToPrint()
        {
            // Clone copies tables, columns and constraints but no rows, so changes to the copy
            // never reach the edited data.
            DataSet retDS = _recordTextData.RecordTextDataSet.Clone();
            DataSet tmpDS = _recordTextData.RecordTextTables;
            // The insurance-type lookup is taken from the drop-down's DataSource, which must be a
            // DataSet containing an InsuranceTypeDS table.
            DataSet tmpInsuranceTypeDS = (DataSet)frmRecordText.insuranceTypeDropDown.DataSource;

            //add hidden columns
            retDS.Tables["RecordTextView"].Columns.Add("InsuranceCodeText", typeof(string));
            retDS.Tables["RecordTextView"].Columns.Add("InsuranceTypeText", typeof(string));
            retDS.Tables["RecordTextView"].Columns.Add("TreatmentCodeText", typeof(string));
            retDS.Tables["RecordTextView"].Columns.Add("InsuranceCode2Text", typeof(string)); 
            retDS.Tables["RecordTextView"].Columns.Add("InsuranceCode3Text", typeof(string));
            retDS.Tables["RecordTextView"].Columns.Add("RefPrice1", typeof(decimal));
            // RefPrice2 is filled for every row that has an Insurance2 match, but it is marked
            // Hidden below.
            retDS.Tables["RecordTextView"].Columns.Add("RefPrice2", typeof(decimal));


            //show only checked columns
            retDS.Tables["RecordTextView"].ExtendedProperties.Add("Checked", true);
            retDS.Tables["RecordTextView"].Columns["TreatmentGUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["TS_Treatment"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Enterprise_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Business_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Employee_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["ICD10CODE"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Material_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Liner_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Cement_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["System_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Irrigation_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["TopFilling_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["TreatmentColour_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["UseInSchedular"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Duration"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Duration_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Measurement_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["TreatmentCode_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Price_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Insurance_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Insurance2_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Insurance3_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["InsuranceType"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Bonding_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Etch_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["PriceListGUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["PriceListActive"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["PriceListDefaultList"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["PriceListBusiness_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["PriceListEnterprise_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Type"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Parent_GUID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["Name"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["EventValue"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["VAT_ID"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["PriceListname"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["RefPrice2"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["ListName"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["PrintoutText"].ExtendedProperties.Add("AutoSize", true);
            retDS.Tables["RecordTextView"].Columns["DiagnosisCode"].ExtendedProperties.Add("Hidden", true);
            retDS.Tables["RecordTextView"].Columns["TreatmentCodeText"].ExtendedProperties.Add("Checked", true);
            // Marks treatment-code text as the grouping column of the report. It is also moved to
            // ordinal 0 at the end of this method.
            retDS.Tables["RecordTextView"].Columns["TreatmentCodeText"].ExtendedProperties.Add("GroupBy", true);

            retDS.Tables["RecordTextView"].Columns["PriceCode"].ExtendedProperties.Add("Checked", true);
            retDS.Tables["RecordTextView"].Columns["PrintoutText"].ExtendedProperties.Add("Checked", true);
            retDS.Tables["RecordTextView"].Columns["Rate1"].ExtendedProperties.Add("Checked", true);
            retDS.Tables["RecordTextView"].Columns["Rate2"].ExtendedProperties.Add("Checked", true);
            retDS.Tables["RecordTextView"].Columns["Rate3"].ExtendedProperties.Add("Checked", true);

            // set name for displayed columns
            retDS.Tables["RecordTextView"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Text);
            retDS.Tables["RecordTextView"].Columns["Text"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Text);
            retDS.Tables["RecordTextView"].Columns["PrintoutText"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Printouttext);
            retDS.Tables["RecordTextView"].Columns["InternalCode"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Productid);
            retDS.Tables["RecordTextView"].Columns["Duration"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Duration);
            retDS.Tables["RecordTextView"].Columns["Amount"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Amount);
            retDS.Tables["RecordTextView"].Columns["SurfaceIndex"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Surfaces);
            retDS.Tables["RecordTextView"].Columns["PriceCode"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Pricecode);
            retDS.Tables["RecordTextView"].Columns["IsPerHour"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Isperhour);
            retDS.Tables["RecordTextView"].Columns["VATValue"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Vat);
            retDS.Tables["RecordTextView"].Columns["Rate1"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Low);
            retDS.Tables["RecordTextView"].Columns["Rate2"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Medium);
            retDS.Tables["RecordTextView"].Columns["Rate3"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_High);
            retDS.Tables["RecordTextView"].Columns["Rate4"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Own);
            retDS.Tables["RecordTextView"].Columns["InsuranceCodeText"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Insuranceid);
            retDS.Tables["RecordTextView"].Columns["InsuranceTypeText"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Insurancetype);
            retDS.Tables["RecordTextView"].Columns["TreatmentCodeText"].ExtendedProperties.Add("Name", Resources.frmRecordTextGroupDropdown_FullNameCol);
            retDS.Tables["RecordTextView"].Columns["InsuranceCode2Text"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Insuranceid2);
            retDS.Tables["RecordTextView"].Columns["InsuranceCode3Text"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_Insuranceid3);
            retDS.Tables["RecordTextView"].Columns["RefPrice1"].ExtendedProperties.Add("Name", Resources.frmRecordTexts_Col_RefPrice);

            DataRow newRow = null, tmpRow = null, tmpInsuranceTypeRow = null;
            // Only rows that pass the current grid filters are printed. Each row is still checked
            // to be a data row that is not filtered out before it is copied.
            UltraGridRow[] printRows = frmRecordText.RecordTextGrid.UltraGrid.Rows.GetFilteredInNonGroupByRows();
            for (int i = 0; i < printRows.Length; i++)
            {
                if (printRows[i].IsDataRow && !printRows[i].IsFilteredOut)
                {
                    // The row is copied through ItemArray, so the cloned columns line up with the
                    // source row. The columns added above come after them and start as DBNull.
                    newRow = retDS.Tables["RecordTextView"].Rows.Add(
                        ((DataRowView)printRows[i].ListObject).Row.ItemArray);

                    // Each lookup runs only when its key is not DBNull. If the lookup finds
                    // nothing, the text column stays DBNull.
                    if (newRow["Insurance_GUID"] != DBNull.Value)
                    {
                        tmpRow = findInsuranceRow(tmpDS, (Guid)newRow["Insurance_GUID"]);
                        if (tmpRow != null)
                        {
                            newRow["InsuranceCodeText"] = tmpRow["InsuranceCode"].NotDBNullString();
                        }
                    }
                    if (newRow["Insurance2_GUID"] != DBNull.Value)
                    {
                        tmpRow = findInsurance2Row(tmpDS, (Guid)newRow["Insurance2_GUID"]);
                        if (tmpRow != null)
                        {
                            newRow["InsuranceCode2Text"] = tmpRow["InsuranceCode"].NotDBNullString();
                            // The reference prices come from Rate1 and Rate2 of the matched
                            // Insurance2 row. The NotDBNull helpers convert DBNull values before
                            // they are stored.
                            newRow["RefPrice1"] = tmpRow["Rate1"].NotDBNullDecimal();
                            newRow["RefPrice2"] = tmpRow["Rate2"].NotDBNullDecimal();
                        }
                    }
                    if (newRow["Insurance3_GUID"] != DBNull.Value)
                    {
                        // The third insurance code is also looked up in the Insurance2 table.
                        tmpRow = findInsurance2Row(tmpDS, (Guid)newRow["Insurance3_GUID"]);
                        if (tmpRow != null)
                        {
                            newRow["InsuranceCode3Text"] = tmpRow["InsuranceCode"].NotDBNullString();
                        }
                    }
                    if (newRow["InsuranceType"] != DBNull.Value)
                    {
                        // The type is read through ToString and int.Parse, so it must print as a
                        // whole number.
                        tmpInsuranceTypeRow = findInsuranceTypeRow(tmpInsuranceTypeDS, int.Parse(newRow["InsuranceType"].ToString()));
                        if (tmpInsuranceTypeRow != null)
                        {
                            newRow["InsuranceTypeText"] = tmpInsuranceTypeRow["InsuranceTypeDescription"].NotDBNullString();
                        }
                    }
                    if (newRow["TreatmentCode_ID"] != DBNull.Value)
                    {
                        // findTreatmentCodeText returns an empty string when no code matches, so
                        // this column is never left DBNull for a row that has a code.
                        newRow["TreatmentCodeText"] = findTreatmentCodeText(tmpDS, int.Parse(newRow["TreatmentCode_ID"].ToString()));
                    }
                }
            }

            // Moves the group-by text column to the front of the printed table.
            retDS.Tables["RecordTextView"].Columns["TreatmentCodeText"].SetOrdinal(0);

            return retDS;
        }

        /// <summary>
        /// Scans the Insurance table in order and returns the first row that has a non-null
        /// InsuranceCode and a matching InsuranceGUID. Rows without a code never match, and null is
        /// returned when nothing matches.
        /// </summary>
        private DataRow findInsuranceRow(DataSet ds, Guid guid)
        {
            for (int i = 0; i < ds.Tables["Insurance"].Rows.Count; i++)
            {
                if (ds.Tables["Insurance"].Rows[i]["InsuranceCode"] != DBNull.Value && (Guid)ds.Tables["Insurance"].Rows[i]["InsuranceGUID"] == guid)
                {
                    return ds.Tables["Insurance"].Rows[i];
                }
            }
            return null;
        }
        /// <summary>
        /// Same scan as findInsuranceRow, but over the Insurance2 table. It is used for both the
        /// second and the third insurance key.
        /// </summary>
        private DataRow findInsurance2Row(DataSet ds, Guid guid)
        {
            for (int i = 0; i < ds.Tables["Insurance2"].Rows.Count; i++)
            {
                if (ds.Tables["Insurance2"].Rows[i]["InsuranceCode"] != DBNull.Value && (Guid)ds.Tables["Insurance2"].Rows[i]["InsuranceGUID"] == guid)
                {
                    return ds.Tables["Insurance2"].Rows[i];
                }
            }
            return null;
        }
        /// <summary>
        /// Returns the first InsuranceTypeDS row with a matching InsuranceType, or null if there is
        /// none. The column must hold boxed Int32 values for the (int) cast to work.
        /// </summary>
        private DataRow findInsuranceTypeRow(DataSet ds, int type)
        {
            for (int i = 0; i < ds.Tables["InsuranceTypeDS"].Rows.Count; i++)
            {
                if (ds.Tables["InsuranceTypeDS"].Rows[i]["InsuranceType"] != DBNull.Value && (int)ds.Tables["InsuranceTypeDS"].Rows[i]["InsuranceType"] == type)
                {
                    return ds.Tables["InsuranceTypeDS"].Rows[i];
                }
            }
            return null;
        }
        /// <summary>
        /// Returns the FullName of the first TreatmentCode row with a matching TreatmentCodeID, or
        /// an empty string when no row matches.
        /// </summary>
        private string findTreatmentCodeText(DataSet ds, int code)
        {
            for (int i = 0; i < ds.Tables["TreatmentCode"].Rows.Count; i++)
            {
                if ((int)ds.Tables["TreatmentCode"].Rows[i]["TreatmentCodeID"] == code)
                {
                    return ds.Tables["TreatmentCode"].Rows[i]["FullName"].NotDBNullString();
                }
            }
            return "";
        }
        /// <summary>
        /// Opens the grid's search, and passes any exception to HandleError.
        /// </summary>
        void CmdSearch_Click(object sender, EventArgs e)
        {
            try
            {
                this.frmRecordText.RecordTextGrid.ShowSearch();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        #region Properties

        public RecordTextData RecTextData
        {
            get
            {
                return _recordTextData;
            }
            set
            {
                _recordTextData = value;
            }
        }
        public GridHandler GrdHandler
        {
            get
            {
                return _gridHandler;
            }
            set
            {
                _gridHandler = value;
            }
        }
        public TabControlHandler TabHandler
        {
            get
            {
                return _myTabControl;
            }
            set
            {
                _myTabControl = value;
            }
        }

        /// <summary>
        /// The form lives in the base class field frm. The getter casts it to frmRecordText, so
        /// this class assumes frm always holds that form type.
        /// </summary>
        public frmRecordText frmRecordText {
            get { return ((frmRecordText)base.frm); }
            set { base.frm = value; }
        }


        #endregion

        /// <summary>
        /// Shows the form without blocking, unlike ShowDialog, which also resizes it and returns
        /// the macro data.
        /// </summary>
        public override void Display() {
            frmRecordText.Show();
        }


        #region public methods

        /// <summary>
        /// Opens a new modal group window filled for the current category, with the given caption.
        /// On OK it returns the item at SelectedIndex of the first list, in the order surface,
        /// non-surface, other and ortho, that has a checked item. It returns null on any other
        /// dialog result or when nothing is checked. The item is read through the list's
        /// SelectedIndex, not through its CheckedItems.
        /// </summary>
        public TreatmentCodeItem ShowGroupEditWindow(string windowHeader)
        {
            frmGroups groups = new frmGroups();
            _recordTextData.FillGroupWindow(groups, _category);
            groups.Text = windowHeader;
            groups.shorOrtho(false);
            groups.SetSingleSelectionMode();

            DialogResult res = groups.ShowDialog();
            TreatmentCodeItem tci = null;

            if (res == DialogResult.OK)
            {
                if (groups.SurfaceRelatedListBox.CheckedItems.Count > 0)
                {
                    tci = (TreatmentCodeItem)groups.SurfaceRelatedListBox.Items[groups.SurfaceRelatedListBox.SelectedIndex];
                }
                else if (groups.NonSurfaceRelatedListBox.CheckedItems.Count > 0)
                {
                    tci = (TreatmentCodeItem)groups.NonSurfaceRelatedListBox.Items[groups.NonSurfaceRelatedListBox.SelectedIndex];
                }
                else if (groups.OtherCategoryListBox.CheckedItems.Count > 0)
                {
                    tci = (TreatmentCodeItem)groups.OtherCategoryListBox.Items[groups.OtherCategoryListBox.SelectedIndex];
                }
                else if (groups.OrthoCategoryListBox.CheckedItems.Count > 0)
                {
                    tci = (TreatmentCodeItem)groups.OrthoCategoryListBox.Items[groups.OrthoCategoryListBox.SelectedIndex];
                }
            }

            return tci;
        }

        /// <summary>
        /// Resets the shared group window: it unchecks every item in the three lists while
        /// _canFireCheckedEvent is off, clears their selections, enables them again and hides the
        /// window if asked. OrthoCategoryListBox is not touched. Each uncheck raises
        /// Groups_ItemCheck, which clears _groupSelected when it sees the Unchecked value.
        /// </summary>
        public void HideGroups(bool hideForm)
        {
            _canFireCheckedEvent = false;
            foreach (int i in _frmGroups.SurfaceRelatedListBox.CheckedIndices)
            {
                _frmGroups.SurfaceRelatedListBox.SetItemChecked(i, false);
            }
            foreach (int i in _frmGroups.NonSurfaceRelatedListBox.CheckedIndices)
            {
                _frmGroups.NonSurfaceRelatedListBox.SetItemChecked(i, false);
            }
            foreach (int i in _frmGroups.OtherCategoryListBox.CheckedIndices)
            {
                _frmGroups.OtherCategoryListBox.SetItemChecked(i, false);
            }

            _frmGroups.SurfaceRelatedListBox.ClearSelected();
            _frmGroups.NonSurfaceRelatedListBox.ClearSelected();
            _frmGroups.OtherCategoryListBox.ClearSelected();

            _frmGroups.SurfaceRelatedListBox.Enabled = true;
            _frmGroups.NonSurfaceRelatedListBox.Enabled = true;
            _frmGroups.OtherCategoryListBox.Enabled = true;

            if (hideForm)
                _frmGroups.Visible = false;

            _canFireCheckedEvent = true;
        }

        /// <summary>
        /// Disables all three lists as soon as any item becomes checked. Unchecking does not enable
        /// them again; only HideGroups does.
        /// </summary>
        public void HandleGroupsItemChecked(object sender, ItemCheckEventArgs e)
        {
            if (e.NewValue == CheckState.Checked)
            {
                _frmGroups.SurfaceRelatedListBox.Enabled = false;
                _frmGroups.NonSurfaceRelatedListBox.Enabled = false;
                _frmGroups.OtherCategoryListBox.Enabled = false;
            }
        }

        /// <summary>
        /// Goes through the grid's top-level rows in order and activates the Text cell of the first
        /// row whose TreatmentGUID matches. Rows with a null TreatmentGUID are skipped, and nothing
        /// happens when no row matches.
        /// </summary>
        public void SelectRowByTreatmentGUID(Guid treatmentGUID)
        {
            UltraGridRow row = null;
            for (int i = 0; i < frmRecordText.RecordTextGrid.UltraGrid.Rows.Count; i++)
            {
                row = frmRecordText.RecordTextGrid.UltraGrid.Rows[i];

                if (row.Cells["TreatmentGUID"].Value != DBNull.Value)
                {
                    if ((Guid)row.Cells["TreatmentGUID"].Value == treatmentGUID)
                    {
                        frmRecordText.RecordTextGrid.UltraGrid.ActiveCell = row.Cells["Text"];
                        frmRecordText.RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.ActivateCellByNumber);

                        return;
                    }
                }
            }
        }

        #endregion

        #region CmdHandlers

        /// <summary>
        /// Inserts a new text in the group selected in cmbGroup, saves at once with cell checks off
        /// and moves to the new row. If there is no selection, or the placeholder item with ID -1
        /// is selected, a warning is shown instead.
        /// </summary>
        void CmdNew_Click(object sender, EventArgs e)
        {
            try
            {
                if (this.frmRecordText.cmbGroup.SelectedItem == null)
                {
                    UserMessage.ShowWarning(Resources.frmRecordTexts_NoGroupErrMsg_Text.Replace("\\n", "\n"));
                    return;
                }

                TreatmentCodeItem tci = (TreatmentCodeItem)this.frmRecordText.cmbGroup.SelectedItem;
                if (tci.treatmentCodeID == -1)
                {
                    UserMessage.ShowWarning(Resources.frmRecordTexts_NoGroupErrMsg_Text.Replace("\\n", "\n"));
                    return;
                }

                Guid treatmentGUID = Guid.Empty;
                // Surface-related codes get a surface-related insert and set _fourRowsInserted
                // from the setting. All other codes get a plain insert.
                if (_recordTextData.IsSurfaceRelated(tci.treatmentCodeID))
                {
                    treatmentGUID = _recordTextData.InsertSurfaceRelated(tci.treatmentCodeID);
                    _fourRowsInserted = _fourRows;
                }
                else if (tci.treatmentCodeID != -1)
                {
                    treatmentGUID = _recordTextData.InsertNonSurfaceRelated(tci.treatmentCodeID);
                }

                _checkCells = false;
                // Saving right after the insert gives the new row its stored state before
                // SelectRowByTreatmentGUID searches the grid for its GUID.
                _recordTextData.SaveData();
                if (_fourRowsInserted)
                {
                    _fourRowsInserted = false;
                }
                SelectRowByTreatmentGUID(treatmentGUID);
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        /// <summary>
        /// Keeps at most one item checked across the three group lists. For example: checking A
        /// sets the flag; then checking B is turned back to Unchecked; unchecking A clears the
        /// flag; checking B is now allowed. Forcing e.NewValue changes the outcome of this check
        /// only and raises no second event.
        /// </summary>
        private void Groups_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            if (_groupSelected && e.NewValue == CheckState.Checked)
            {
                e.NewValue = CheckState.Unchecked;
                return;
            }
            if (_groupSelected && e.NewValue == CheckState.Unchecked)
            {
                _groupSelected = false;
                return;
            }
            _groupSelected = true;
        }
        /// <summary>
        /// When the group window closes, this selects the first tab and gives focus to the grid.
        /// Any exception is passed to HandleError.
        /// </summary>
        void _frmGroups_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try
            {
                this.frmRecordText.RecordTextTabControl.SelectedIndex = 0;
                this.frmRecordText.RecordTextGrid.Select();
                this.frmRecordText.RecordTextGrid.Focus();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        /// <summary>
        /// Inserts a text for the group checked in the groups window. The lists are tried in a
        /// fixed order, and the first list with a checked item wins. The item is taken from the
        /// checked items of that list.
        /// </summary>
        void CmdOk_Click(object sender, EventArgs e)
        {
            if (_frmGroups.SurfaceRelatedListBox.CheckedItems.Count > 0)
            {
                TreatmentCodeItem tci = (TreatmentCodeItem)_frmGroups.SurfaceRelatedListBox.CheckedItems[0];
                _recordTextData.InsertSurfaceRelated(tci.treatmentCodeID);
                // Only surface-related inserts from the surface list copy the four-row setting
                // into _fourRowsInserted.
                _fourRowsInserted = _fourRows;
            }
            else if (_frmGroups.NonSurfaceRelatedListBox.CheckedItems.Count > 0)
            {
                TreatmentCodeItem tci = (TreatmentCodeItem)_frmGroups.NonSurfaceRelatedListBox.CheckedItems[0];
                _recordTextData.InsertNonSurfaceRelated(tci.treatmentCodeID);
            }
            else if (_frmGroups.OtherCategoryListBox.CheckedItems.Count > 0)
            {
                TreatmentCodeItem tci = (TreatmentCodeItem)_frmGroups.OtherCategoryListBox.CheckedItems[0];
                _recordTextData.InsertNonSurfaceRelated(tci.treatmentCodeID);
            }
            else if (_frmGroups.OrthoCategoryListBox.CheckedItems.Count > 0)
            {
                TreatmentCodeItem tci = (TreatmentCodeItem)_frmGroups.OrthoCategoryListBox.CheckedItems[0];
                // Ortho items choose between a surface-related and a plain insert by asking
                // IsSurfaceRelated. Unlike items from the surface list, they never set
                // _fourRowsInserted.
                if (_recordTextData.IsSurfaceRelated(tci.treatmentCodeID))
                {
                    _recordTextData.InsertSurfaceRelated(tci.treatmentCodeID);
                }
                else
                {
                    _recordTextData.InsertNonSurfaceRelated(tci.treatmentCodeID);
                }
            }
            // The save also runs when no item was checked. A failed save is reported, and the
            // window is still reset and hidden below.
            try
            {
                _checkCells = false;
                _recordTextData.SaveData();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }

            this.frmRecordText.BringToFront();
            // Unchecks and enables all lists again and hides the window, ready for its next use.
            HideGroups(true);
        }

        /// <summary>
        /// Resets and hides the group window, rejects every uncommitted change in the whole
        /// record-text data set (not only changes made through this window), and then closes the
        /// group window.
        /// </summary>
        void CmdCancel_Click(object sender, EventArgs e)
        {
            HideGroups(true);
            _recordTextData.RecordTextDataSet.RejectChanges();
            _frmGroups.Close();
        }

        /// <summary>
        /// Saves all pending edits with _checkCells set to true, so this save runs with the cell
        /// checks switched on.
        /// </summary>
        void CmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                _checkCells = true;
                _recordTextData.SaveData();
                _checkCells = false;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Deletes the selected grid rows after as many as three prompts: one confirming the count,
        /// one when the treatments are referenced elsewhere, and one when they belong to macros.
        /// The rows are removed only from the data set, and Save is enabled so the user can commit
        /// the deletion.
        /// </summary>
        void CmdDelete_Click(object sender, EventArgs e)
        {
            try
            {
                if (this.frmRecordText.RecordTextGrid.UltraGrid.ActiveCell != null)
                {
                    // The filter row is recognised by its type name. When it holds the active
                    // cell, nothing is deleted.
                    if (this.frmRecordText.RecordTextGrid.UltraGrid.ActiveCell.Row.GetType().Name == typeof(UltraGridFilterRow).Name)
                        return;

                    // The active cell's row is added to any rows already selected, so it is always
                    // part of the deletion.
                    this.frmRecordText.RecordTextGrid.UltraGrid.ActiveCell.Row.Selected = true;
                }

                List<string> guids = new List<string>();
                for (int i = 0; i < this.frmRecordText.RecordTextGrid.UltraGrid.Selected.Rows.Count; i++)
                {
                    // Each TreatmentGUID is collected as a string. A DBNull value prints as an
                    // empty string.
                    guids.Add(this.frmRecordText.RecordTextGrid.UltraGrid.Selected.Rows[i].Cells["TreatmentGUID"].Value.ToString());
                }
                if (guids.Count > 0)
                {
                    // References are counted before the first prompt, so the service is called
                    // even if the user then declines.
                    int referenceCount = _opusGlobal.MainWebService.Get_FK_Treatment_Relations(guids);

                    if (UserMessage.ShowQuestion(string.Format(Resources.UltraGrid_DeleteRowsPrompt, guids.Count.ToString())) != System.Windows.Forms.DialogResult.Yes)
                        return;

                    // Answering anything but Yes to either reference prompt cancels the whole
                    // delete.
                    if (referenceCount > 0 && UserMessage.ShowQuestion(Resources.frmRecordTexts_FK_Delete_Error.Replace("\\n", "\n")) != System.Windows.Forms.DialogResult.Yes)
                        return;

                    // Macro references are checked only after the earlier prompts were accepted.
                    referenceCount = _opusGlobal.MainWebService.GetFKTreatmentRelationsMacro(guids);
                    if (referenceCount > 0)
                    {
                        if (UserMessage.ShowQuestion(Resources.frmRecordTexts_DeleteMacroConnections) != System.Windows.Forms.DialogResult.Yes)
                            return;
                    }

                    this.frmRecordText.RecordTextGrid.UltraGrid.DeleteSelectedRows();

                    // The grid handler's ActiveRow is cleared, so it no longer points at a row
                    // that was just removed.
                    _gridHandler.ActiveRow = null;

                    this.frmRecordText.CmdSave.Enabled = true;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        #endregion
    }
}
