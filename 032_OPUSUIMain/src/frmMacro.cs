/*
 * Lets the user browse, create, edit and delete treatment macros through a macro list, a header
 * with name, date and creator, a grid of the macro's treatments and a grid of the treatment lists
 * that use it. Selectmacro loads the link DataSets from Macro and binds them to the grids.
 * ToggleGUIMode then enables controls for one of three states: no macro (null), a new macro (empty
 * GUID) or a stored one. Grid edits stay in the bound DataSets until SaveCurrentMacro sends them
 * through SaveNewMacro or SaveUpdatedMacro, which refuse links that repeat a treatment list and
 * code pair. Pending work is found from _bChanged, which name edits set, and from HasChanges on
 * both grid DataSets; New, switching macro and Close ask before dropping it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.DA.EF;
using OPUS.BusinessLogic.Exceptions;
using static OPUS.BusinessLogic.Facade;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.UI.Main.TreatmentList;
using Infragistics.Win.UltraWinGrid;
using OPUS.Main;
using OPUS.BusinessLogic.Controllers;
using OPUS.Server.Facade;

namespace OPUS.UI.Main
{
    public partial class frmMacro : frmBase
    {
        /// <summary>
        /// Owner passed to the treatment and treatment-list dialogs opened from this form.
        /// </summary>
        private Form _parent;
        private TreatmentMakro _activeMacro;
        /// <summary>
        /// Set while Selectmacro writes the header, so txtMacroname_TextChanged does not count that
        /// text update as a user edit.
        /// </summary>
        private Boolean _bLoading;
        /// <summary>
        /// Tracks name edits only; grid edits are found through CheckDataSourcesHasChanges. Cleared
        /// after a successful save, after a delete, and after the prompt on switching macro
        /// whatever the answer.
        /// </summary>
        private Boolean _bChanged;
        
        private TreatmentMakro CurrentMacro
        {
            get
            {
                return _activeMacro;
            }
            set
            {
                _activeMacro = value;
            }
        }
        /// <summary>
        /// Opens straight into a new, unsaved macro whose treatments grid shows the given DataSet
        /// instead of one loaded from Macro. The macro list is not filled here, and
        /// listMacro_SelectedIndexChanged is attached only by FillListMacro.
        /// </summary>
        public frmMacro(DataSet dsTreatments, Form parent)
        {
            InitializeComponent();
            this._parent = parent;
            InitGridTreatments();
            InitGridTreatmentLists();

            // An empty GUID marks a macro as not yet stored; ToggleGUIMode, SaveCurrentMacro and
            // btnClose_Click all branch on it.
            CurrentMacro = new TreatmentMakro { TreatmentMakroGUID = Guid.Empty, Active = true, CreatedDate = System.DateTime.Today };

            // In the new-macro state ToggleGUIMode clears gridTreatments, so it must run before
            // Selectmacro binds the DataSet; the reverse order would leave the grid empty.
            ToggleGUIMode();
            Selectmacro(CurrentMacro, dsTreatments);
            this.Translate();
        }
        /// <summary>
        /// Opens with the full macro list and no macro chosen, so CurrentMacro stays null and
        /// ToggleGUIMode leaves the list and New enabled while Save and Delete stay off.
        /// </summary>
        public frmMacro(Form parent)
        {
            InitializeComponent();
            this._parent = parent;
            InitGridTreatments();
            InitGridTreatmentLists();
            FillListMacro(null, Guid.Empty);
            ToggleGUIMode();
            this.Translate();
        }

        /// <summary>
        /// Replaces the designer's fixed captions and tooltips with resource strings; both
        /// constructors call it last.
        /// </summary>
        private void Translate()
        {
            this.Text = Properties.Resources.frmMacro_Form_Text;
            this.groupBox1.Text = Properties.Resources.frmMacro_Header_Text;
            this.lblMacroname.Text = Properties.Resources.frmMacro_HeaderGroup_Name + ":";
            this.lblMacrodate.Text = Properties.Resources.frmMacro_HeaderGroup_Date + ":";
            this.lblCreatedBy.Text = Properties.Resources.frmMacro_HeaderGroup_CreatedBy + ":";
            this.grpTreatments.Text = Properties.Resources.frmMacro_MacroGroup_TreatmentsInGroup;
            this.grpTreatmentLists.Text = Properties.Resources.frmMacro_MacroGroup_MacroUsedInTreatmentGroup;
            this.toolTip.SetToolTip(this.btnNew, Properties.Resources.frmMacro_ToolTips_New);
            this.toolTip.SetToolTip(this.btnSave, Properties.Resources.frmMacro_ToolTips_Save);
            this.toolTip.SetToolTip(this.btnDelete, Properties.Resources.frmMacro_ToolTips_Delete);
            this.toolTip.SetToolTip(this.btnAddTreatments, Properties.Resources.frmMacro_ToolTips_TreatmentsInMacroPlus);
            this.toolTip.SetToolTip(this.btnRemoveTreatments, Properties.Resources.frmMacro_ToolTips_TreatmentsInMacroMinus);
            this.toolTip.SetToolTip(this.btnAddTreatmentList, Properties.Resources.frmMacro_ToolTips_MacroTreatmentListPlus);
            this.toolTip.SetToolTip(this.btnRemoveTreatmentList, Properties.Resources.frmMacro_ToolTips_MacroTreatmentListMinus);
            this.toolTip.SetToolTip(this.btnClose, Properties.Resources.frmMacro_Button_Close);
            btnClose.Text = Properties.Resources.frmMacro_Button_Close;
        }

        private void frmMacro_KeyDown(object sender, KeyEventArgs e)
        {
            // F1 opens this form's help page through HelpActivator.
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "108");
            }
        }
        private void frmMacro_Load(object sender, EventArgs e)
        {
            
            // The check runs on Load rather than in the constructor, so a user without USE
            // permission on the macro entity sees the error and the form closes as it is shown.
            if(!PermissionProvider.HasAccess(OpusGlobal.Instance().Permission,Entity.DE_MACRO ,Permission.USE))
            {
                UserMessage.ShowError(Properties.Resources.frmMacro_PermissionDenied);
                this.Close();
                
            }
        }
        #region Actions (button clicks, selection)

        private void btnNew_Click(object sender, EventArgs e)
        {
            // Unsaved work is a name edit or a pending row in a grid DataSet. Yes saves first and
            // stays on the current macro when the save fails; No drops the changes, since the new
            // macro replaces them.
            if(_bChanged||CheckDataSourcesHasChanges())
            {
                if(UserMessage.ShowQuestion(Properties.Resources.frmMacro_CloseWithoutSave) == DialogResult.Yes)
                {
                    if(!SaveCurrentMacro())
                        return;
                }
            }
            try
            {
                // Passing a null DataSet makes Selectmacro load the treatments for the empty GUID
                // from Macro.
                CurrentMacro = new TreatmentMakro { TreatmentMakroGUID = Guid.Empty, Active = true, CreatedDate = System.DateTime.Today };
                ToggleGUIMode();
                Selectmacro(CurrentMacro, null);
            }
            catch (Exception er)
            {
                UserMessage.ShowError(this,er.Message);
            }
        }
        private void btnSave_Click(object sender, EventArgs e)
        {
            SaveCurrentMacro();
        }
        private void btnDelete_Click(object sender, EventArgs e)
        {
            // ToggleGUIMode enables btnDelete only for a stored macro; this guard covers a null
            // macro.
            if (CurrentMacro == null)
            {
                UserMessage.ShowError(Properties.Resources.frmMacro_Question_SelectMacroToDelete);
                return;
            }
         
            try
            {
                
                if (UserMessage.ShowWarningQuestion(string.Format(Properties.Resources.frmMacro_Question_DeleteMacro, CurrentMacro.MakroName)) == DialogResult.Yes)
                {
                    // DeleteMacro rebuilds the list and clears the header; nulling CurrentMacro
                    // then sends ToggleGUIMode to its no-selection state, and _bChanged is cleared
                    // so the removed macro's edits are not offered for saving later.
                    DeleteMacro(CurrentMacro);
                    CurrentMacro = null;
                    _bChanged = false;
                    ToggleGUIMode();
                }
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }
        private void listMacro_SelectedIndexChanged(object sender, EventArgs e)
        {
            // An empty selection drops the current macro without prompting or refreshing the
            // controls.
            if (listMacro.SelectedItems.Count == 0)
            {
                CurrentMacro = null;
                return;
            }
               
            // The prompt runs before the new macro is loaded, because Selectmacro replaces both
            // grid DataSets and pending rows would be lost. A failed save returns and leaves the
            // old macro in the grids.
            if( _bChanged || CheckDataSourcesHasChanges() )
            {
                if(UserMessage.ShowQuestion(Properties.Resources.frmMacro_CloseWithoutSave) == DialogResult.Yes)
                {
                    if(!SaveCurrentMacro())
                        return;
                }
                _bChanged = false;
            }
            try
            {
                // The as cast falls back to clearing CurrentMacro when the selected item is not a
                // TreatmentMakro.
                TreatmentMakro tm = listMacro.SelectedItems[0] as TreatmentMakro;
                if (tm != null)
                {
                    Selectmacro(tm, null);
                }
                else
                {
                    CurrentMacro = null;
                }
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }
        private void btnClose_Click(object sender, EventArgs e)
        {
            // A new macro (empty GUID) is offered for saving even without edits, since it is not
            // stored until saved; a stored macro, or no macro, is asked about only when there are
            // pending changes. A failed save keeps the form open in every case.
            if (CurrentMacro != null)
            {
                if (CurrentMacro.TreatmentMakroGUID == Guid.Empty)
                {
                    if (UserMessage.ShowQuestion(Properties.Resources.frmMacro_CloseWithoutSave) ==
                        DialogResult.Yes)
                    {
                        if (!SaveCurrentMacro())
                            return;
                    }
                }
                else if (_bChanged || CheckDataSourcesHasChanges())
                {
                    if (UserMessage.ShowQuestion(Properties.Resources.frmMacro_CloseWithoutSave) == DialogResult.Yes)
                    {
                        if (!SaveCurrentMacro())
                            return;
                    }
                }
            }
            else
            if (_bChanged || CheckDataSourcesHasChanges() )
            {
                if(UserMessage.ShowQuestion(Properties.Resources.frmMacro_CloseWithoutSave) == DialogResult.Yes)
                {
                    if(!SaveCurrentMacro())
                        return;
                }
            }

            this.Close();
        }
        
        /// <summary>
        /// The bound DataSets track grid edits themselves: HasChanges is true for any added,
        /// deleted or modified row. A grid with no DataSet, as after ToggleGUIMode or DeleteMacro
        /// clears it, counts as unchanged.
        /// </summary>
        private Boolean CheckDataSourcesHasChanges()
        {
            DataSet dsTreatments = (DataSet)gridTreatments.DataSource;
            DataSet dsTreatmentLists = (DataSet)gridTreatmentLists.DataSource;
            if (dsTreatments != null && dsTreatments.HasChanges())
                return true;
            if (dsTreatmentLists != null && dsTreatmentLists.HasChanges())
                return true;
            return false;
        }
        private void btnAddTreatments_Click(object sender, EventArgs e)
        {
            // Without a macro there is nothing to attach treatments to, so the click does nothing.
            if (CurrentMacro == null)
                return;
            try
            {
                AddTreatments();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }
        private void btnRemoveTreatments_Click(object sender, EventArgs e)
        {
            if (CurrentMacro == null)
                return;
            try
            {
                RemoveTreatments();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError( ex.Message);
            }
        }
        private void btnAddTreatmentList_Click(object sender, EventArgs e)
        {
            // No macro check here; AddTreatmentLists returns on its own when CurrentMacro is null.
            try
            {
                AddTreatmentLists();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }
        private void btnRemoveTreatmentList_Click(object sender, EventArgs e)
        {
            if (CurrentMacro == null)
                return;
            try
            {
                RemoveTreatmentList();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }
        private void gridTreatmentLists_CellClick(object sender, DataGridViewCellEventArgs e)
        {
             try
            {
                // The treatment code column is the only combo box column, and opening its list on
                // the first click spares a second click to enter edit mode. Any exception while
                // opening the list is ignored, so a click never shows an error.
                if(gridTreatmentLists.Columns[e.ColumnIndex].GetType() == typeof(DataGridViewComboBoxColumn))
                   {
                       gridTreatmentLists.BeginEdit(false);
                       // The null check covers a click where BeginEdit did not start an edit and
                       // there is no editing control.
                       DataGridViewComboBoxEditingControl cBox = (DataGridViewComboBoxEditingControl)gridTreatmentLists.EditingControl;
                       if(cBox != null)
                       {
                           cBox.DroppedDown = true;// Opening drop down of combo box
                       }
                   }
            }catch (Exception)
            {
    
            }
        }
        #endregion

        #region Methods

        private void FillListMacro(List<TreatmentMakro> dataSource, Guid selectedValue)
        {
            // Detaching the handler keeps the rebinding and the programmatic selection below from
            // running listMacro_SelectedIndexChanged, which would prompt about unsaved changes and
            // reload the grids. This method is the only place that attaches it, at the end.
            listMacro.SelectedIndexChanged -= new System.EventHandler(this.listMacro_SelectedIndexChanged);
            listMacro.BeginUpdate();

            // Clearing DataSource first drops the old binding, so the member names are set with no
            // items bound and apply when the new list is assigned.
            listMacro.DataSource = null;
            listMacro.ValueMember = "TreatmentMakroGUID";
            listMacro.DisplayMember = "MakroName";

            if (dataSource == null)
            {
                // With no list given, the macros are fetched again from Macro.GetMacroByGUID with
                // the empty GUID; DeleteMacro passes its own trimmed list instead.
                listMacro.DataSource = Macro.GetMacroByGUID(Guid.Empty);
            }
            else {
                listMacro.DataSource = dataSource;
            }

            // Selecting by value picks the item whose TreatmentMakroGUID matches; the empty GUID
            // leaves nothing selected.
            if (selectedValue != Guid.Empty)
            {
                listMacro.SelectedValue = selectedValue;
            }
            else {
                listMacro.ClearSelected();
            }
            listMacro.EndUpdate();
            listMacro.SelectedIndexChanged += new System.EventHandler(this.listMacro_SelectedIndexChanged);
        }
        private void InitGridTreatments()
        {
            // AutoGenerateColumns is off, so only the two columns added here show, each bound by
            // DataPropertyName to a column of the treatments table.
            gridTreatments.AutoGenerateColumns = false;
            gridTreatments.Columns.Add("Text", OPUS.UI.Main.Properties.Resources.frmMacro_gridTreatments_Column_Name);
            gridTreatments.Columns["Text"].DataPropertyName = "Text";
            gridTreatments.Columns["Text"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            gridTreatments.Columns.Add("InternalCode", OPUS.UI.Main.Properties.Resources.frmMacro_gridTreatments_Column_ProductCode);
            gridTreatments.Columns["InternalCode"].DataPropertyName = "InternalCode";
            gridTreatments.Columns["InternalCode"].Width = 100;
            
        }
        private void InitGridTreatmentLists()
        {
            gridTreatmentLists.AutoGenerateColumns = false;
            gridTreatmentLists.Columns.Add("ListName", OPUS.UI.Main.Properties.Resources.frmMacro_gridTreatmentLists_Column_ListName);
            gridTreatmentLists.Columns["ListName"].DataPropertyName = "ListName";
            gridTreatmentLists.Columns["ListName"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            gridTreatmentLists.Columns["ListName"].ReadOnly = true;

            // Column order matters: ListName is index 0 and this combo column is index 1, which
            // RemoveAddModifiedRows reads as Cells[1].
            DataGridViewComboBoxColumn treatmentGroups = new DataGridViewComboBoxColumn();

            treatmentGroups.Name = "TreatmentCode_ID";
            treatmentGroups.DataPropertyName = "TreatmentCode_ID";
            treatmentGroups.FlatStyle = FlatStyle.Flat;
            // The choices come from the web service once, when the form is built; each link row's
            // TreatmentCode_ID is shown as the ModifiedName of the matching TreatmentCodeID.
            DataSet dsTreatmentGroups =  OpusGlobal.Instance().MainWebService.GetTreatmentCodeForMacro();
            treatmentGroups.ValueMember = "TreatmentCodeID";
            treatmentGroups.DisplayMember = "ModifiedName";
            treatmentGroups.DataSource = dsTreatmentGroups.Tables[0];
            treatmentGroups.ReadOnly = false;
            // The cell type is declared as int; RemoveAddModifiedRows casts this column's values
            // to Int32.
            treatmentGroups.ValueType = typeof(int);
            treatmentGroups.HeaderText = OPUS.UI.Main.Properties.Resources.frmMacro_gridTreatmentLists_Column_Group;
            gridTreatmentLists.Columns.Add(treatmentGroups);
            gridTreatmentLists.Columns["TreatmentCode_ID"].Width = 170;

            gridTreatmentLists.Columns.Add("Priority", OPUS.UI.Main.Properties.Resources.frmMacro_gridTreatmentLists_Column_Priority);
            gridTreatmentLists.Columns["Priority"].DataPropertyName = "Priority";
            gridTreatmentLists.Columns["Priority"].Width = 80;
            // Priority stays bound but hidden; AddTreatmentLists and RemoveAddModifiedRows set it
            // to 0 on rows they create.
            gridTreatmentLists.Columns["Priority"].Visible = false;
        }

        private void Selectmacro(TreatmentMakro tm, DataSet dsTreatments)
        {
            // Treatments come from the caller when it gives a DataSet with tables, as right after
            // a save, and from Macro otherwise. The treatment-list links are always reloaded from
            // Macro, so unsaved link rows are replaced.
            CurrentMacro = tm;

            if (dsTreatments == null || dsTreatments.Tables.Count == 0)
            {
                dsTreatments = Macro.GetTreatmentsByMacro(CurrentMacro.TreatmentMakroGUID);
            }

            DataSet dsLnkMacroTreatmentList = Macro.GetTreatmentListsByMacro(CurrentMacro.TreatmentMakroGUID);

            // Each grid is unbound first, then given the table name and then the DataSet, so it
            // binds to that table of the new DataSet.
            gridTreatmentLists.DataSource = null;
            gridTreatmentLists.DataMember = dsLnkMacroTreatmentList.Tables[0].TableName;
            gridTreatmentLists.DataSource = dsLnkMacroTreatmentList;

            gridTreatments.DataSource = null;
            gridTreatments.DataMember = dsTreatments.Tables[0].TableName;
            gridTreatments.DataSource = dsTreatments;
            // _bLoading covers the header writes so the TextChanged handler does not set
            // _bChanged.
            _bLoading = true;
            // For a new macro (empty GUID) the header is left as it is and ToggleGUIMode is not
            // called here; callers call it before Selectmacro.
            if (CurrentMacro.TreatmentMakroGUID!= Guid.Empty)
            {
		        // Update Header
                txtMacroname.Text = CurrentMacro.MakroName;
                // The date is shown in the current culture's short date format.
                txtMacrodate.Text = CurrentMacro.CreatedDate.Value.ToShortDateString();
                if (CurrentMacro.User != null)
                {
                    txtCreatedBy.Text = CurrentMacro.User.ShortName;
                }
                txtMacroname.Enabled = true;

                ToggleGUIMode();
            }
            _bLoading = false;
        }
        private void ToggleGUIMode()
        {
            // The new state disables the list, New and Delete, so the unsaved macro can be left
            // only through Save or Close.
            if (CurrentMacro == null)  // Ingen valgt
            {
                listMacro.Enabled = true;
                // Clearing gridTreatments here is why callers bind the grids after calling this
                // method.
                gridTreatments.DataSource = null;
                btnDelete.Enabled = false;
                btnNew.Enabled = true;
                btnSave.Enabled = false;
                txtMacroname.Enabled = false;
                txtCreatedBy.Text = "";
                txtMacrodate.Text = "";
                txtMacroname.Text = "";
            }
            else if (CurrentMacro.TreatmentMakroGUID == Guid.Empty)  // Ny valgt
            {
                listMacro.Enabled = false;
                gridTreatments.DataSource = null;
                btnDelete.Enabled = false;
                btnNew.Enabled = false;
                btnSave.Enabled = true;
                txtMacroname.Enabled = true;
                txtMacroname.Focus();
            }
            else // Makro i listemakroen valgt
            {
                // A stored macro keeps its grid bindings, which Selectmacro sets.
                listMacro.Enabled = true;
                btnDelete.Enabled = true;
                btnNew.Enabled = true;
                btnSave.Enabled = true;
                txtMacroname.Enabled = true;
            }
        }
        private void SaveNewMacro()
        {
            // The macro is created first so its GUID can be written into the link rows below; an
            // empty GUID in the result means the create failed and nothing else is saved.
            int userId = OpusGlobal.Instance().ActiveUser.UserID;

            CurrentMacro = Macro.CreateMacro(CurrentMacro.MakroName, userId);
            if (CurrentMacro.TreatmentMakroGUID == Guid.Empty)
            {
                MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmMacro_ErrorSaving,string.Empty,MessageBoxButtons.OK,MessageBoxIcon.Error);
                return;
            }

            // CurrentMacro now has a GUID, so the controls switch to the stored-macro state and
            // the grid bindings stay.
            ToggleGUIMode();

            DataSet dsTreatments = gridTreatments.DataSource as DataSet;
            DataSet dsTreatmentLists = gridTreatmentLists.DataSource as DataSet;
            DataSet dsSaveTreatments = null;
            DataSet dsSaveTreatmentLists = null;
                  
            // When duplicates are found the macro itself is already created, so CurrentMacro keeps
            // its GUID and the next save goes through SaveUpdatedMacro.
            if (GetNumberOfDuplicates() == 0)
            {
                if (dsTreatments != null && dsTreatments.Tables.Count > 0 && dsTreatments.HasChanges())
                {
                    foreach (DataRow dr in dsTreatments.Tables[0].Rows)
                    {
                        // Rows added while the macro was new carry the empty GUID; they are
                        // stamped with the new GUID before the DataSet is sent. The comparison
                        // uses the string forms of both values.
                        if (dr["TreatmentMakro_GUID"].ToString() == Guid.Empty.ToString())
                        {
                            dr["TreatmentMakro_GUID"] = CurrentMacro.TreatmentMakroGUID;
                        }
                    }
                    // The DataSet returned by the update is bound in place of the one sent.
                    dsSaveTreatments = Macro.UpdateLnkTreatmentMacro(dsTreatments);
                    gridTreatments.DataSource = null;
                    gridTreatments.DataMember = dsSaveTreatments.Tables[0].TableName;
                    gridTreatments.DataSource = dsSaveTreatments;
                }
                if (dsTreatmentLists != null && dsTreatmentLists.Tables.Count > 0 && dsTreatmentLists.HasChanges())
                {
                    foreach (DataRow dr in dsTreatmentLists.Tables[0].Rows)
                    {
                        if (dr["TreatmentMakro_GUID"].ToString() == Guid.Empty.ToString())
                        {
                            dr["TreatmentMakro_GUID"] = CurrentMacro.TreatmentMakroGUID;
                        }
                    }
                    dsSaveTreatmentLists = Macro.UpdateLnkTreatmentMacroList(dsTreatmentLists);
                    gridTreatmentLists.DataSource = null;
                    gridTreatmentLists.DataMember = dsSaveTreatmentLists.Tables[0].TableName;
                    gridTreatmentLists.DataSource = dsSaveTreatmentLists;
                }
                // The list is reloaded with the new macro selected, and Selectmacro refreshes the
                // header and the link grid from storage while keeping the treatments just bound.
                FillListMacro(null, CurrentMacro.TreatmentMakroGUID);
                Selectmacro(CurrentMacro, gridTreatments.DataSource as DataSet);
            }
            else
            {
                foreach (DataSet ds in new DataSet[] { dsTreatments, dsTreatmentLists })
                {
                    if (ds == null || ds.Tables.Count == 0)
                        continue;
                    foreach (DataRow dr in ds.Tables[0].Rows)
                    {
                        // Deleted rows are skipped because reading a deleted DataRow's current
                        // value throws. Stamping the GUID here readies the rows for the next save,
                        // which takes the update path and does not stamp them.
                        if (dr.RowState != DataRowState.Deleted && dr["TreatmentMakro_GUID"].ToString() == Guid.Empty.ToString())
                        {
                            dr["TreatmentMakro_GUID"] = CurrentMacro.TreatmentMakroGUID;
                        }
                    }
                }
                MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmMacro_Error_DuplicateItems,string.Empty,MessageBoxButtons.OK,MessageBoxIcon.Error);
            }
        }
        private void SaveUpdatedMacro()
        {
            // The name and macro record are written before the duplicate check, so the name is
            // saved even when the link set is rejected.
            CurrentMacro.MakroName = txtMacroname.Text;
            Macro.UpdateMacro(CurrentMacro);
            DataSet dsTreatments = gridTreatments.DataSource as DataSet;
            DataSet dsTreatmentLists = gridTreatmentLists.DataSource as DataSet;
            DataSet dsSaveTreatments = null;
            DataSet dsSaveTreatmentLists = null;

            if (GetNumberOfDuplicates() == 0)
            {

                if (dsTreatments != null && dsTreatments.Tables.Count > 0 && dsTreatments.HasChanges())
                {
                    dsSaveTreatments = Macro.UpdateLnkTreatmentMacro(dsTreatments);
                    gridTreatments.DataSource = null;
                    gridTreatments.DataMember = dsSaveTreatments.Tables[0].TableName;
                    gridTreatments.DataSource = dsSaveTreatments;
                }

                if (dsTreatmentLists != null && dsTreatmentLists.Tables.Count > 0 && dsTreatmentLists.HasChanges())
                {
                    // Modified link rows are turned into a delete plus an insert before the
                    // DataSet is sent.
                    RemoveAddModifiedRows(dsTreatmentLists);
                    dsSaveTreatmentLists = Macro.UpdateLnkTreatmentMacroList(dsTreatmentLists);
                    gridTreatmentLists.DataSource = null;
                    gridTreatmentLists.DataMember = dsSaveTreatmentLists.Tables[0].TableName;
                    gridTreatmentLists.DataSource = dsSaveTreatmentLists;
                }
                FillListMacro(null, CurrentMacro.TreatmentMakroGUID);
                Selectmacro(CurrentMacro, gridTreatments.DataSource as DataSet);
            }
            else
            {
                MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmMacro_Error_DuplicateItems,string.Empty,MessageBoxButtons.OK,MessageBoxIcon.Error);
            }
        }
        /// <summary>
        /// Counts rows, not groups: every non-deleted link row whose TreatmentList_GUID and
        /// TreatmentCode_ID pair occurs more than once adds one. For example, rows (A,1), (A,1),
        /// (B,1) give 2, and (A,1), (A,2) give 0. Grouping uses TreatmentListKey as the key, and
        /// callers only test whether the result is zero.
        /// </summary>
        private Int32 GetNumberOfDuplicates()
        {
            DataSet dsTreatmentLists = gridTreatmentLists.DataSource as DataSet;
            IEnumerable<TreatmentListKey<Guid, int>> query = from dataRow in
                                           dsTreatmentLists.Tables[0].AsEnumerable().Where(
                                               dataRow => dataRow.RowState != DataRowState.Deleted)
                                       select new TreatmentListKey<Guid,int>(dataRow.Field<Guid>("TreatmentList_GUID"), dataRow.Field<int>("TreatmentCode_ID")) into x
                                       group x by new TreatmentListKey<Guid,int>(x.TreatmentListGUID,x.TreatmentCode_ID) into g
                                       where g.Count() > 1
                                       from s in g
                                       select s;
            int iGroup = 0;
            foreach (var s in query)
            {
                iGroup++;
            }
            return iGroup;
        }
        /// <summary>
        /// Removes the macro on the service side, then rebuilds the list without it. The macro is
        /// removed from the bound list by its GUID, so it is found there even when tm is another
        /// object for it, such as the one returned by a save. The grids and header fields are then
        /// cleared to leave no macro shown.
        /// </summary>
        private void DeleteMacro(TreatmentMakro tm)
        {
            // The delete is sent to the service first; if it throws, the list and grids stay
            // unchanged and btnDelete_Click shows the message.
            Macro.DeleteMacro(tm);           
            List<TreatmentMakro> dataSource = listMacro.DataSource as List<TreatmentMakro>;
            dataSource.RemoveAll(m => m.TreatmentMakroGUID == tm.TreatmentMakroGUID);
            // The remaining items are copied into a new list, so FillListMacro binds a different
            // list object than before.
            TreatmentMakro[] newdataSource = new TreatmentMakro[dataSource.Count];
            dataSource.CopyTo(newdataSource);

            gridTreatments.DataSource = null;
            gridTreatmentLists.DataSource = null;

            FillListMacro(newdataSource.ToList(), Guid.Empty);

            txtMacroname.Text = "";
            txtMacrodate.Text = "";
            txtCreatedBy.Text = "";
        }

        private void AddTreatments()
        {
            
            DataSet dsTreatments = gridTreatments.DataSource as DataSet;
            // RecordTextUI gets the current treatments and macro. Its first result replaces the
            // grid binding only when it is a DataSet with tables; otherwise the grid keeps the old
            // one.
            RecordTextUI ui = new RecordTextUI(null, dsTreatments, CurrentMacro);
            var r = ui.ShowDialog(_parent);
            DataSet dsNewTreatments = r.Result1 as DataSet;
            if (dsNewTreatments != null && dsNewTreatments.Tables.Count > 0)
            {
                gridTreatments.DataSource = null;
                gridTreatments.DataMember = dsNewTreatments.Tables[0].TableName;
                gridTreatments.DataSource = dsNewTreatments;
            }
        }
        private void RemoveTreatments()
        {
            // Rows are only marked deleted in the bound DataSet, and the delete is sent on the
            // next save. Full-row selection makes each selected entry a whole row.
            foreach (DataGridViewRow r in gridTreatments.SelectedRows)
            {
                DataRowView drv = (DataRowView)r.DataBoundItem;
                drv.Delete();
            }
        }
        private void AddTreatmentLists()
        {
            // New link rows carry CurrentMacro's GUID, which is the empty GUID for a new macro
            // until SaveNewMacro stamps it.
            if (CurrentMacro == null)
                return;
            DataSet dsSelectedTreatmentLists = gridTreatmentLists.DataSource as DataSet;
            frmAddToTreatmentLists f = new frmAddToTreatmentLists();
            // The dialog's first result is read as a DataTable with TreatmentListGUID and Listname
            // columns, one row per list to add.
            DataTable dtAdd = f.ShowDialog(_parent).Result1 as DataTable;

            UserMessage.ShowInformation(Properties.Resources.frmMacro_Information_AddToTreatmentGroup);
    
            DataRow dr = null;
            foreach (DataRow r in dtAdd.Rows)
            {
                // Each new link starts with Priority 0 and TreatmentCode_ID 24000, which the user
                // can change in the combo column. Adding the same list twice without changing
                // either code gives a duplicate pair, which the save refuses.
                dr = dsSelectedTreatmentLists.Tables[0].NewRow();
                dr["TreatmentList_GUID"] = r["TreatmentListGUID"];
                dr["TreatmentMakro_GUID"] = CurrentMacro.TreatmentMakroGUID;
                dr["Priority"] = 0;
                dr["TreatmentCode_ID"] = 24000;
                dr["Listname"] = r["Listname"];
                dsSelectedTreatmentLists.Tables[0].Rows.Add(dr);
                dr = null;
            }
        }
        private void RemoveTreatmentList()
        {
            // The grid uses cell selection, so rows are reached through each selected cell's
            // OwningRow; they are only marked deleted until the next save.
            foreach (DataGridViewCell r in gridTreatmentLists.SelectedCells)
            {
                DataRowView drv = (DataRowView)r.OwningRow.DataBoundItem;
                if (drv != null)
                    drv.Delete();
            }
        }
        
        /// <summary>
        /// Returns false when validation fails (an empty or blank name, or no linked treatment
        /// list), when the save throws, or when duplicate links stop it. Exceptions thrown during
        /// the save are shown to the user. Callers such as the close and switch paths stop after a
        /// failed save. New macros take the name here, while updates read it in SaveUpdatedMacro.
        /// </summary>
        private Boolean SaveCurrentMacro()
        {
            // Both checks run before any save: the name must hold non-blank text, and the grid
            // must show at least one treatment list row.
            if (txtMacroname.Text.Trim() == "")
            {
                UserMessage.ShowWarning(Properties.Resources.frmMacro_ErrMsg_NameCannotBeEmpty);
                txtMacroname.Focus();
                return false;
            }
            if (gridTreatmentLists.Rows.Count < 1)
            {
                UserMessage.ShowWarning(Properties.Resources.frmMacro_Errmsg_NoTreatmentList);
                return false;
            }
            try
            {
                 if (CurrentMacro.TreatmentMakroGUID == Guid.Empty)
                 {
                     CurrentMacro.MakroName = txtMacroname.Text;
                     SaveNewMacro();
                 }
                 else
                 {
                     SaveUpdatedMacro();
                 }
                 // Both save paths show their own message on duplicates and return normally, so
                 // the count is taken again here to report the failure.
                 if (GetNumberOfDuplicates() > 0)
                     return false;
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this,ex.Message);
                return false;
            }
            _bChanged = false;
            return true;
        }
        #endregion

        private void txtMacroname_TextChanged(object sender, EventArgs e)
        {
            // Any name change made outside Selectmacro counts as an edit.
            if (!_bLoading)
                _bChanged = true;
        }

        /// <summary>
        /// Works around an update problem for changed links. Each Modified change row is matched to
        /// grid rows by treatment code, and each matching grid row is deleted and then added back
        /// as a new row. The link is therefore saved as a delete plus an insert rather than an
        /// update. Only the grid row whose column 1 value and list GUID equal the change row's
        /// TreatmentCode_ID and TreatmentList_GUID is replaced. Priority is reset to 0 on each
        /// recreated row.
        /// </summary>
        private void RemoveAddModifiedRows(DataSet dsLnkMacroTreatmentList)
        {
            // GetChanges returns a copy holding only the changed rows, so adding rows to the
            // original table below leaves the rows this loop walks unchanged. GetChanges returns
            // null when nothing changed, and the caller calls this only after HasChanges is true.
            DataSet dsChanges = dsLnkMacroTreatmentList.GetChanges();

            for (int i = 0; i < dsChanges.Tables[0].Rows.Count;i++ )
            {
                DataRow dr = dsChanges.Tables[0].Rows[i];
                // Only Modified rows are rewritten; Added and Deleted rows go to the update as
                // they are.
                if (dr.RowState == DataRowState.Modified)
                {
                    foreach(DataGridViewRow gr in gridTreatmentLists.Rows)
                    {
                         // Cells[1] is the TreatmentCode_ID combo column. dr[0], dr[2] and dr[4]
                         // are positional, so they depend on the column order of the table from
                         // GetTreatmentListsByMacro.
                         int treatmentcode = (Int32)gr.Cells[1].Value;
                         int iTreatmentCode = Int32.Parse(dr[2].ToString());

                        // For example, a change row with list L and code 5 matches only the grid
                        // row that shows list L with code 5 in column 1.
                        if(treatmentcode == iTreatmentCode && ((DataRowView)gr.DataBoundItem)["TreatmentList_GUID"].Equals(dr["TreatmentList_GUID"]))
                        {
                            // Delete row
                            DataRowView drv = (DataRowView)gr.Cells[1].OwningRow.DataBoundItem;
                            drv.Delete();

                            //  Add row(To get around seen bug)
                            DataRow newrow = null;
                            newrow = dsLnkMacroTreatmentList.Tables[0].NewRow();
                            newrow.BeginEdit();
                            newrow["TreatmentList_GUID"] = dr[0];
                            newrow["TreatmentMakro_GUID"] = CurrentMacro.TreatmentMakroGUID;
                            newrow["Priority"] = 0;
                            newrow["TreatmentCode_ID"] = dr[2];
                            newrow["Listname"] = dr[4];
                            dsLnkMacroTreatmentList.Tables[0].Rows.Add(newrow);
                            newrow = null;
                            // Stopping after the first match replaces one grid row per change row
                            // and ends the walk over grid rows, which the delete and add have just
                            // altered.
                            break;
                        }
                    }
                }
            }
        }
    }
}
