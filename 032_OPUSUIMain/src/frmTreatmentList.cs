/*
 * Implements a dialog for browsing, creating, editing and deleting treatment lists. The grid on
 * the left is rebuilt by hand from the TreatmentList table of _dsTreatmentList, which SelectList
 * fetches using the Selection filter and the View radios. The editor on the right is bound to the
 * same table through _bindingManager and shows the current list's name, its owner and its chosen
 * treatments. Chosen treatments are link rows in _dsLnkTreatmentListChosen, edited through
 * ctrlTreatments for one category and group at a time. Save sends the list rows first and then the
 * link rows to MainWebService. Nearly every method saves _updatingData, sets it while changing
 * controls in code, and restores it in finally. Every event handler checks it, so callers that
 * want a handler to run clear it just around the call.
 */
using OPUS.UI.General;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
	/** \addtogroup M02_UI_Main
		*  
		* @{
		*/
	public partial class frmTreatmentList : frmBase
    {
        #region Constants
        /// <summary>
        /// Truncation length for the not-selected display text in GetNotSelectedDisplayString.
        /// Texts of up to 30 characters are shown whole. Longer ones are cut at a delimiter found
        /// from index 29 on, if it lies before index 40; otherwise they are cut at 30.
        /// </summary>
        private const int elementCount = 30;
        #endregion

        #region Fields
        /// <summary>
        /// Currency manager over the TreatmentList table of _dsTreatmentList. Its Position is the
        /// list being edited, and -1 means none. Most methods check it for null and -1 before
        /// touching the current row. RebindDataSet replaces it whenever SelectList loads a new data
        /// set.
        /// </summary>
        private BindingManagerBase _bindingManager;
        /// <summary>
        /// Translated texts, empty until Translate runs from the constructor. _resNone and _resNew_
        /// are names that ValidateFields refuses. _resNew_ is also the name AddDataRow gives a new
        /// list, so a new list cannot be saved until it is renamed.
        /// </summary>
        private string _resNone = "";
        private string _resAll = "";
        private string _resAll_ = "";
        private string _resNew_ = "";
        private string _resNewFullTreatmentListQuestion = "";
        private string _resDeleteTreatmentList = "";
        private string _resNotValidTreatmentListName = "";
        private string _resNotValidEmptyTreatmentListName = "";
        private string _resNotUniqueTreatmentListName = "";
        private string _resCreateFailed = "";
        private string _resSaveFailed = "";
        private string _resDeleteFailed = "";
        private string _resUndoFailed = "";
        private string _resSaveChangesQuestion = "";
        /// <summary>
        /// Shared global object that gives access to MainWebService, the Permission checks and
        /// DSControlFiller.
        /// </summary>
        private OPUS.Global.OpusGlobal _opusGlobal = OPUS.Global.OpusGlobal.Instance();
        /// <summary>
        /// Treatment lists shown in the grid. PreInitialize sets an empty set, and each SelectList
        /// call replaces it, so bindings must be rebuilt after every replacement.
        /// </summary>
        private DataSet _dsTreatmentList;
        /// <summary>
        /// Treatment code groups, loaded once with argument 0. FillGroupCombo shows them filtered
        /// by the chosen category.
        /// </summary>
        private DataSet _dsTreatmentCode;
        /// <summary>
        /// Treatment catalog feeding the left side of ctrlTreatments. GetSelectedTreatments fetches
        /// it, and it is set to null when no list is current. AddClick copies missing columns from
        /// it into new link rows.
        /// </summary>
        private DataSet _dsTreatmentNotChosen;
        /// <summary>
        /// Link rows between lists and treatments. They are fetched once with a null argument, and
        /// ctrlTreatments narrows them to the current list through ForeignBaseValue. The control
        /// adds, removes and reorders them, and Save or Delete sends them.
        /// </summary>
        private DataSet _dsLnkTreatmentListChosen;
        /// <summary>
        /// Separate references for the Selection and OwnedBy actor controls. Both are read from the
        /// same DSControlFiller property. GetOwnedBy uses the OwnedBy one to look up parent
        /// enterprises and businesses.
        /// </summary>
        private OPUS.Data.Main.DSControlFiller _dsControlFiller_Selection;
        private OPUS.Data.Main.DSControlFiller _dsControlFiller_OwnedBy;
        /// <summary>
        /// Guard flag. While it is true, CurrentChanged, CellClick, the owner callbacks, the combo
        /// handlers and SetModified(true) do nothing. This keeps loading controls in code from
        /// counting as a user edit.
        /// </summary>
        private bool _updatingData;
        /// <summary>
        /// True only while SelectAllTreatments steps through every category and group. The combo
        /// handlers then skip their Refresh call, so the form is not repainted once per group.
        /// </summary>
        private bool _selectingAllTreatments;
        /// <summary>
        /// Layout values read in PreInitialize before anything moves the controls.
        /// SetAdvancedVisible uses them to restore or compress the grid area.
        /// </summary>
        private int _initialLblTreatmentListsTop;
        private int _initialDgvTreatmentListsTop;
        private int _initialDgvTreatmentListsHeight;

        #endregion

        #region Constructor
        /// <summary>
        /// Translate runs before PreInitialize so the resource strings are set before any data is
        /// loaded. PreInitialize must run before Load calls SetAdvancedVisible(false), because it
        /// records the original grid position that SetAdvancedVisible moves.
        /// </summary>
        public frmTreatmentList()
        {
            InitializeComponent();

            Translate();
            PreInitialize();
        }
        #endregion

        #region General
        /// <summary>
        /// Load order matters. SetDefaults sets the Selection, View and Owner radios before
        /// PostInitialize calls SelectList, which reads them. SetModified(false) then turns on
        /// Select, New and the grid, and turns off Undo and Save. SetDefaults leaves _updatingData
        /// false when it returns, so PostInitialize starts from false and restores false.
        /// </summary>
        private void frmTreatmentList_Load(object sender, EventArgs e)
        {
            Cursor thisCursor;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            _updatingData = true;
            try
            {
                Clear();
                SetDefaults();
                PostInitialize();
                SetDeleteEnabled(true);
                SetAdvancedVisible(false);
                SetModified(false);
                // Selecting the editing group fires grpTreatmentList_Enter, which turns Delete off
                // until the grid gets focus again.
                grpTreatmentList.Select();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = false;
            }
        }
        /// <summary>
        /// OkToLeave(true) asks about unsaved changes with a Cancel option. Cancel, or a Save that
        /// fails, keeps the form open.
        /// </summary>
        private void frmTreatmentList_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!OkToLeave(true))
            {
                e.Cancel = true;
            }
        }
        /// <summary>
        /// Empties the editor's text boxes and the add/remove lists. It does nothing while
        /// PaintSuspended is true. The flag is set so the name box's TextChanged does not mark the
        /// list as modified.
        /// </summary>
        private void Clear()
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (!PaintSuspended)
                {
                    txtTreatmentListGUID.Text = "";
                    txtTreatmentListName.Text = "";
                    txtGroupName.Text = "";
                    ctrlTreatments.Clear();
                    txtTreatmentTextNotSelected.Text = "";
                    txtPrintoutTextNotSelected.Text = "";
                    txtTreatmentTextSelected.Text = "";
                    txtPrintoutTextSelected.Text = "";
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Captures the layout, loads the starting data sets, and connects the actor controls and
        /// ctrlTreatments to this form's handlers. The Selection control gets only checked-changed
        /// callbacks, because it only filters the grid. The OwnedBy control also gets
        /// selected-index callbacks, because changing an owner combo writes to the current row.
        /// </summary>
        private void PreInitialize()
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                _initialLblTreatmentListsTop = lblTreatmentLists.Top;
                _initialDgvTreatmentListsTop = dgvTreatmentLists.Top;
                _initialDgvTreatmentListsHeight = dgvTreatmentLists.Height;

                // An empty list data set gives SetDataBoundControls and RebindDataSet a
                // TreatmentList table to bind to before the first SelectList.
                _dsTreatmentList = _opusGlobal.MainWebService.GetEmptyTreatmentList();
                _dsLnkTreatmentListChosen = _opusGlobal.MainWebService.GetLnkTreatmentList(null);
                _dsTreatmentCode = _opusGlobal.MainWebService.GetTreatmentCode(0);

                _dsControlFiller_Selection = _opusGlobal.DSControlFiller;
                ctrlInternalActor_Selection.DataSource = _dsControlFiller_Selection;
                _dsControlFiller_OwnedBy = _opusGlobal.DSControlFiller;
                ctrlInternalActor_OwnedBy.DataSource = _dsControlFiller_OwnedBy;

                ctrlInternalActor_Selection.EnterpriseCheckedChanged = Enterprise_Selection_CheckedChanged;
                ctrlInternalActor_Selection.BusinessCheckedChanged = Business_Selection_CheckedChanged;
                ctrlInternalActor_Selection.EmployeeCheckedChanged = Employee_Selection_CheckedChanged;

                ctrlInternalActor_OwnedBy.EnterpriseCheckedChanged = Enterprise_OwnedBy_CheckedChanged;
                ctrlInternalActor_OwnedBy.BusinessCheckedChanged = Business_OwnedBy_CheckedChanged;
                ctrlInternalActor_OwnedBy.EmployeeCheckedChanged = Employee_OwnedBy_CheckedChanged;

                ctrlInternalActor_OwnedBy.EnterpriseSelectedIndexChanged = Enterprise_OwnedBy_SelectedIndexChanged;
                ctrlInternalActor_OwnedBy.BusinessSelectedIndexChanged = Business_OwnedBy_SelectedIndexChanged;
                ctrlInternalActor_OwnedBy.EmployeeSelectedIndexChanged = Employee_OwnedBy_SelectedIndexChanged;

                // ParentDisplay decides how catalog rows are shown in the not-selected list. The
                // other callbacks report user edits back here so the form can be marked modified.
                ctrlTreatments.ParentDisplay = GetNotSelectedDisplayString;
                ctrlTreatments.AddClick += AddClick;
                ctrlTreatments.RemoveClick += RemoveClick;
                ctrlTreatments.UpClick += UpClick;
                ctrlTreatments.DownClick += DownClick;
                ctrlTreatments.NotSelectedIndexChanged += NotSelectedIndexChanged;
                ctrlTreatments.SelectedIndexChanged += SelectedIndexChanged;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                // The exception is thrown again, so a failure here makes construction fail instead
                // of leaving a form with missing handlers.
                throw ex;
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Fills the actor combos, loads the lists without selecting one, and then sets up the
        /// category and group combos. Only after that does it select the first grid row. That order
        /// means GetSelectedTreatments already has a group ID when the first list is loaded.
        /// </summary>
        private void PostInitialize()
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                // The owner picker lists only active employees, while the Selection picker is left
                // unrestricted.
                ctrlInternalActor_OwnedBy.OnlyActiveEmployee = true;

                ctrlInternalActor_Selection.Fill();
                ctrlInternalActor_OwnedBy.Fill();
                // With false, SelectList does not select a row. The selection happens below, once
                // FillCategoryCombo has picked a category and group.
                SelectList(false);
                FillCategoryCombo();
                if (dgvTreatmentLists.Rows.Count > 0)
                {
                    // The flag is cleared just around the call so dgvTreatmentLists_CellClick
                    // acts. It finds the row's position in the binding manager and loads the owner
                    // and treatments through CurrentChanged.
                    _updatingData = false;
                    dgvTreatmentLists.Rows[0].Selected = true;
                    dgvTreatmentLists_CellClick(this, new DataGridViewCellEventArgs(0, 0));
                    _updatingData = true;
                    SetButtonsNewOnly(false);
                }
                else
                {
                    Clear();
                    SetButtonsNewOnly(true);
                }

                // The GUID column stays in the grid, hidden, because FindIndex, Undo and CellClick
                // read each row's GUID from it.
                colTreatmentListGUID.Visible = false;
                txtTreatmentListGUID.Visible = false;
                colTreatmentListName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                cmdSelectAllTreatments.Visible = false;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Sets defaults based on prescription edit permission. Users with edit rights start with
        /// all lists, the AccessibleFor view and owner All, with every actor combo hidden. Other
        /// users start with their employee selected in both pickers, the OwnedBy view, and the
        /// owner group disabled, which SetButtonsNewOnly does not re-enable for them.
        /// </summary>
        private void SetDefaults()
        {
            try
            {
                // cmdAdvanced is tied to the same entity and permission, so permissionProvider
                // controls its state in the same way.
                permissionProvider.SetEntity(cmdAdvanced, OPUS.Main.Entity.CP_ERecept_Prescriptions);
                permissionProvider.SetPermission(cmdAdvanced, OPUS.Main.Permission.Edit);
                permissionProvider.SetState(cmdAdvanced, true);

                _updatingData = true;
                if (_opusGlobal.Permission.HasAccess(OPUS.Main.Entity.CP_ERecept_Prescriptions, OPUS.Main.Permission.Edit))
                {
                    rdoAll_Selection.Checked = true;
                    ctrlInternalActor_Selection.EnterpriseSelected = false;
                    ctrlInternalActor_Selection.cboEnterprise.Visible = false;
                    ctrlInternalActor_Selection.BusinessSelected = false;
                    ctrlInternalActor_Selection.cboBusiness.Visible = false;
                    ctrlInternalActor_Selection.EmployeeSelected = false;
                    ctrlInternalActor_Selection.cboEmployee.Visible = false;
                    rdoAccessibleFor.Checked = true;
                    txtTreatmentListGUID.Visible = false;
                    rdoAll_OwnedBy.Checked = true;
                    ctrlInternalActor_OwnedBy.EnterpriseSelected = false;
                    ctrlInternalActor_OwnedBy.cboEnterprise.Visible = false;
                    ctrlInternalActor_OwnedBy.BusinessSelected = false;
                    ctrlInternalActor_OwnedBy.cboBusiness.Visible = false;
                    ctrlInternalActor_OwnedBy.EmployeeSelected = false;
                    ctrlInternalActor_OwnedBy.cboEmployee.Visible = false;
                }
                else
                {
                    ctrlInternalActor_Selection.EmployeeSelected = true;
                    rdoOwnedBy.Checked = true;
                    txtTreatmentListGUID.Visible = false;
                    ctrlInternalActor_OwnedBy.EmployeeSelected = true;
                    grpOwnedBy.Enabled = false;
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                // The flag is reset to false, not to its earlier value, so code running after this
                // method has handlers active.
                _updatingData = false;
            }
        }
        /// <summary>
        /// Removing the bindings lets FindPosition move the binding manager row by row without the
        /// name and GUID boxes reading or writing each row they pass.
        /// </summary>
        private void ClearDataBindings()
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                txtTreatmentListGUID.DataBindings.Clear();
                txtTreatmentListName.DataBindings.Clear();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Binds the GUID and name boxes through the path "TreatmentList.&lt;column&gt;" on the
        /// data set. They therefore share the binding context entry that RebindDataSet fetches, and
        /// both follow the same Position. Old bindings are removed first so a replaced data set
        /// does not leave a second binding on the same property.
        /// </summary>
        private void SetDataBoundControls()
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                ClearDataBindings();
                if (_dsTreatmentList != null)
                {
                    txtTreatmentListGUID.DataBindings.Add("Text", _dsTreatmentList, "TreatmentList.TreatmentListGUID");
                    txtTreatmentListName.DataBindings.Add("Text", _dsTreatmentList, "TreatmentList.ListName");
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Gets the currency manager for the new data set's TreatmentList table and subscribes
        /// CurrentChanged. Moving the position then loads the owner and treatments of the new row.
        /// </summary>
        private void RebindDataSet()
        {
            try
            {
                if (_bindingManager != null)
                {
                    _bindingManager = null;
                    GC.Collect();
                }
                if (_dsTreatmentList != null)
                {
                    _bindingManager = this.BindingContext[_dsTreatmentList, "TreatmentList"];
                    _bindingManager.CurrentChanged += CurrentChanged;
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }
        /// <summary>
        /// Loads the owner radios and combos and then the treatment lists for the current row. The
        /// flag is kept true so the owner callbacks fired by GetOwnedBy do not write back into the
        /// row.
        /// </summary>
        private void SetControls()
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if ((_bindingManager != null) && (_bindingManager.Position != -1))
                {
                    GetOwnedBy();
                    GetSelectedTreatments();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Rebuilds the unbound grid from the TreatmentList table. The grid is sorted by ListName,
        /// while the binding manager keeps table order, so a grid row index and a binding position
        /// usually differ. This is why FindPosition and FindIndex look rows up by GUID.
        /// </summary>
        private void FillTreatmentListList()
        {
            string filterExpression = "";
            Cursor thisCursor;
            bool updatingData;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                // The grid is filled with Rows.Add, so any earlier DataSource must be detached,
                // and columns must not be generated automatically.
                dgvTreatmentLists.DataSource = null;
                dgvTreatmentLists.Rows.Clear();
                dgvTreatmentLists.AutoGenerateColumns = false;
                if (_dsTreatmentList != null)
                {
                    DataTable treatmentListTable;
                    string sort;
                    DataRow[] dataRows;
                    Guid treatmentListGUID;
                    string listName;
                    string ownedBy;
                    int? enterpriseID;
                    int? businessID;
                    int? employeeID;

                    treatmentListTable = _dsTreatmentList.Tables["TreatmentList"];
                    sort = "ListName Asc";
                    // An empty filter takes every current row. Select leaves out rows already
                    // marked deleted.
                    dataRows = treatmentListTable.Select(filterExpression, sort);
                    foreach (var dataRow in dataRows)
                    {
                        treatmentListGUID = (Guid)dataRow["TreatmentListGUID"];
                        listName = (string)dataRow["ListName"];
                        ownedBy = "";
                        // Database nulls become C# nulls so the owner rules below can test each
                        // ID.
                        enterpriseID = (dataRow["Enterprise_ID"] == DBNull.Value ? null : (int?)dataRow["Enterprise_ID"]);
                        employeeID = (dataRow["Employee_ID"] == DBNull.Value ? null : (int?)dataRow["Employee_ID"]);
                        businessID = (dataRow["Business_ID"] == DBNull.Value ? null : (int?)dataRow["Business_ID"]);
                        // The owner column follows how many IDs are set. With none set it shows
                        // the All text. With exactly one set it shows that actor's name column, or
                        // a generic Enterprise, Business or Employee label if the name is null.
                        // With more than one set it shows "n/a". For example, Enterprise_ID 5 with
                        // a null EnterpriseName shows the Enterprise label.
                        if ((enterpriseID == null) && (employeeID == null) && (businessID == null))
                        {
                            ownedBy = _resAll;
                        }
                        else if ((enterpriseID != null) && (businessID == null) && (employeeID == null))
                        {
                            if (dataRow["EnterpriseName"] != DBNull.Value)
                            {
                                ownedBy = (string)dataRow["EnterpriseName"];
                            }
                            else
                            {
                                ownedBy = OPUS.UI.General.Properties.Resources.ResText_Enterprise;
                            }
                        }
                        else if ((enterpriseID == null) && (businessID != null) && (employeeID == null))
                        {
                            if (dataRow["BusinessName"] != DBNull.Value)
                            {
                                ownedBy = (string)dataRow["BusinessName"];
                            }
                            else
                            {
                                ownedBy = OPUS.UI.General.Properties.Resources.ResText_Business;
                            }
                        }
                        else if ((enterpriseID == null) && (businessID == null) && (employeeID != null))
                        {
                            if (dataRow["EmployeeName"] != DBNull.Value)
                            {
                                ownedBy = (string)dataRow["EmployeeName"];
                            }
                            else
                            {
                                ownedBy = OPUS.UI.General.Properties.Resources.ResText_Employee;
                            }
                        }
                        else
                        {
                            ownedBy = "n/a";
                        }
                        dgvTreatmentLists.Rows.Add(new object[] { treatmentListGUID, listName, ownedBy });
                    }

                    // The grid is disabled when the table is empty, so clicks cannot reach
                    // CellClick with nothing to load.
                    dgvTreatmentLists.Enabled = (treatmentListTable.Rows.Count > 0);
                    if (dgvTreatmentLists.SelectedRows.Count > 0)
                    {
                        // Adding rows can leave the first row selected. Clearing it means no row
                        // looks chosen until a caller selects one and calls CellClick.
                        dgvTreatmentLists.SelectedRows[0].Selected = false;
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Loads the categories and selects the first one. The index is set to -1 and then to 0
        /// with the flag cleared, so cboCategory_SelectedIndexChanged runs even if index 0 was
        /// already selected. That handler fills the group combo.
        /// </summary>
        private void FillCategoryCombo()
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboCategory.DropDownStyle != ComboBoxStyle.DropDownList)
                {
                    cboCategory.DropDownStyle = ComboBoxStyle.DropDownList;
                }
                LoadComboBox.LoadCboTreatmentCodeType(ref cboCategory, false);
                if (cboCategory.Items.Count > 0)
                {
                    cboCategory.SelectedIndex = -1;
                    _updatingData = false;
                    cboCategory.SelectedIndex = 0;
                    _updatingData = true;
                }
                else
                {
                    if (cboCategory.SelectedIndex != -1)
                    {
                        cboCategory.SelectedIndex = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Shows the treatment code groups matching filterExpression, sorted by FullName, with
        /// TreatmentCodeID as the value. The index is set to -1 after binding, so no group counts
        /// as chosen until a caller picks one. The combo is disabled when the filter matches
        /// nothing.
        /// </summary>
        public void FillGroupCombo(string filterExpression)
        {
            bool updatingData;

            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                cboGroup.DataSource = null;
                cboGroup.Items.Clear();
                cboGroup.Text = "";
                if (_dsTreatmentCode != null)
                {
                    DataView dataView;

                    dataView = new DataView(_dsTreatmentCode.Tables["TreatmentCode"]);
                    dataView.RowFilter = filterExpression;
                    dataView.Sort = "FullName";
                    cboGroup.DataSource = dataView;
                    cboGroup.DisplayMember = "FullName";
                    cboGroup.ValueMember = "TreatmentCodeID";
                    cboGroup.Enabled = (cboGroup.Items.Count > 0);
                    cboGroup.SelectedIndex = -1;
                }
                else
                {
                    cboGroup.DataSource = null;
                    cboGroup.Items.Clear();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        private void CurrentChanged(object sender, EventArgs e)
        {
            CurrentChanged();
        }
        /// <summary>
        /// Loads the editor for the binding manager's current row. It does nothing while
        /// _updatingData is set, so callers that move Position in code call it themselves after
        /// clearing the flag. A valid row gets its owner and treatments loaded and the form marked
        /// unmodified. With no current row, the editor is cleared, the owner is shown as All and
        /// only New is offered.
        /// </summary>
        private void CurrentChanged()
        {
            Cursor thisCursor;
            bool updatingData;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            updatingData = _updatingData;
            try
            {
                if (!_updatingData)
                {
                    if ((_bindingManager != null) && (_bindingManager.Position != -1))
                    {
                        // The flag stays set during SetControls so combo and owner events raised
                        // while loading are not taken as edits.
                        _updatingData = true;
                        DataRowView dataRowView = (DataRowView)_bindingManager.Current;
                        SetControls();
                        SetModified(false);
                    }
                    else
                    {
                        Clear();
                        _dsTreatmentNotChosen = null;
                        rdoAll_OwnedBy.Checked = true;
                        SetButtonsNewOnly(true);
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = updatingData;
            }
        }
        private void cmdUndo_Click(object sender, EventArgs e)
        {
            Undo();
        }
        /// <summary>
        /// Discards every unsaved edit. CancelCurrentEdit drops pending text box values, and
        /// RejectChanges on both data sets restores the last accepted rows. A list added by New and
        /// not yet saved is removed. The grid and owner display are then rebuilt, and the list is
        /// reloaded if a grid row is still selected. Any failure, including a null binding manager,
        /// is reported with the undo-failed text.
        /// </summary>
        private void Undo()
        {
            try
            {
                _bindingManager.CancelCurrentEdit();
                _dsTreatmentList.RejectChanges();
                _dsLnkTreatmentListChosen.RejectChanges();
                FillTreatmentListList();
                GetOwnedBy();
                if (dgvTreatmentLists.SelectedRows.Count > 0)
                {
                    Guid treatmentListGUID = (Guid)dgvTreatmentLists.SelectedRows[0].Cells[colTreatmentListGUID.Name].Value;
                    int index = FindIndex(treatmentListGUID);
                    if (index != -1)
                    {
                        _updatingData = false;
                        dgvTreatmentLists.Rows[index].Selected = true;
                        dgvTreatmentLists_CellClick(this, new DataGridViewCellEventArgs(0, index));
                        _updatingData = true;
                    }
                }
                // Reloads ctrlTreatments so its two lists match the restored link rows.
                ctrlTreatments.LoadValues();
                errorProvider.Clear();
                errorProvider.ClearErrors();
                SetModified(false);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex, _resUndoFailed);
            }
        }
        private void cmdSave_Click(object sender, EventArgs e)
        {
            Save();
        }
        /// <summary>
        /// Returns the binding manager position of the row with the given GUID by moving Position
        /// from 0 upward until the GUID matches. For three rows with the GUID in the last one,
        /// positions 0, 1 and 2 are visited and 2 is returned. If there is no match it returns -1
        /// and leaves Position on the last row. With no rows it returns -1 without moving. Bindings
        /// are removed during the walk and restored afterwards, and the flag keeps CurrentChanged
        /// quiet.
        /// </summary>
        private int FindPosition(Guid treatmentListGUID)
        {
            Cursor thisCursor;
            bool updatingData;
            int result = -1;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            updatingData = _updatingData;
            _updatingData = true;

            this.SuspendPaint();
            this.ClearDataBindings();
            try
            {
                // Select record
                if (_bindingManager.Count > 0)
                {
                    bool found;

                    found = false;
                    result = 0;
                    for (int index = 0; index < _bindingManager.Count; index++)
                    {
                        _bindingManager.Position = index;
                        if ((Guid)((DataRowView)_bindingManager.Current).Row["TreatmentListGUID"] == treatmentListGUID)
                        {
                            result = index;
                            found = true;
                            break;
                        }
                    }
                    if (!found)
                    {
                        result = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = updatingData;

                this.SetDataBoundControls();
                this.ResumePaint();
            }
            return result;
        }
        /// <summary>
        /// Returns the grid row index whose hidden GUID cell equals the given GUID, or -1 if the
        /// grid has no such row. It only reads the grid and does not move the binding manager.
        /// </summary>
        private int FindIndex(Guid treatmentListGUID)
        {
            Cursor thisCursor;
            bool updatingData;
            int result = -1;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (dgvTreatmentLists.Rows.Count > 0)
                {
                    bool found;

                    found = false;
                    result = 0;
                    for (int index = 0; index < dgvTreatmentLists.Rows.Count; index++)
                    {
                        if ((Guid)dgvTreatmentLists.Rows[index].Cells[colTreatmentListGUID.Name].Value == treatmentListGUID)
                        {
                            result = index;
                            found = true;
                            break;
                        }
                    }
                    if (!found)
                    {
                        result = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = updatingData;
            }
            return result;
        }
        /// <summary>
        /// Validates and saves the current list. Callers such as OkToLeave rely on the return value
        /// to decide whether to continue.
        /// </summary>
        private bool Save()
        {
            bool result = false;
            Cursor thisCursor;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            _updatingData = true;
            try
            {
                // ValidateFields checks the name rules and uniqueness, and errorProvider.Validate
                // applies the per-control settings made in InitializeComponent. Both must pass
                // before anything is sent.
                if (ValidateFields() && errorProvider.Validate())
                {
                    if ((_bindingManager != null) && (_bindingManager.Position != -1))
                    {
                        // Writes pending text box values, such as an edited name, into the row
                        // before HasChanges is checked.
                        _bindingManager.EndCurrentEdit();

                        if (_dsTreatmentList.HasChanges())
                        {
                            DataSet dsTreatmentList;
                            DataSet dsResult;

                            // Only changed rows are sent. The returned rows are merged back and
                            // then accepted, so the local set matches what the server stored.
                            dsTreatmentList = _dsTreatmentList.GetChanges();
                            dsResult = _opusGlobal.MainWebService.UpdateTreatmentList(dsTreatmentList);
                            if (dsResult != null)
                            {
                                _dsTreatmentList.Merge(dsResult);
                                _dsTreatmentList.AcceptChanges();
                                result = true;
                            }
                            else
                            {
                                System.Diagnostics.Trace.WriteLine(_resSaveFailed);
                                HandleError(new Exception(_resSaveFailed));
                                result = false;
                            }
                        }
                        else
                        {
                            result = true;
                        }

                        // Link rows are sent only after the list rows have saved. If either step
                        // fails, the form stays modified so the user can try again or undo.
                        if (result)
                        {
                            if (_dsLnkTreatmentListChosen.HasChanges())
                            {
                                DataSet dsLnkTreatmentListChosen;
                                DataSet dsResult;

                                dsLnkTreatmentListChosen = _dsLnkTreatmentListChosen.GetChanges();
                                dsResult = _opusGlobal.MainWebService.UpdateLnkTreatmentList(dsLnkTreatmentListChosen);
                                if (dsResult != null)
                                {
                                    _dsLnkTreatmentListChosen.AcceptChanges();
                                    ctrlTreatments.LoadValues();
                                    result = true;
                                }
                                else
                                {
                                    System.Diagnostics.Trace.WriteLine(_resSaveFailed);
                                    HandleError(new Exception(_resSaveFailed));
                                    result = false;
                                }
                            }
                            else
                            {
                                result = true;
                            }
                        }

                        if (result)
                        {
                            Guid treatmentListGUID;
                            int index;

                            // The GUID is read before the grid is rebuilt, because
                            // FillTreatmentListList clears the grid selection and the row has to
                            // be found again by GUID.
                            treatmentListGUID = (Guid)((DataRowView)_bindingManager.Current).Row["TreatmentListGUID"];
                            FillTreatmentListList();
                            index = FindIndex(treatmentListGUID);
                            if (index != -1)
                            {
                                // _updatingData is still set here, so the CellClick call returns
                                // without acting. Only the grid selection is restored.
                                dgvTreatmentLists.Rows[index].Selected = true;
                                dgvTreatmentLists_CellClick(this, new DataGridViewCellEventArgs(0, index));
                            }
                            SetModified(false);
                            SetDeleteEnabled(false);
                        }
                    }
                }
                else
                {
                    result = false;
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                UserMessage.ShowError(this, _resSaveFailed);
                result = false;
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = false;
            }
            return result;
        }
        /// <summary>
        /// The question is asked before the row is created. If the answer is Yes, every treatment
        /// of every category is added to the new list once it exists.
        /// </summary>
        private void cmdNew_Click(object sender, EventArgs e)
        {
            DialogResult btnClicked = UserMessage.ShowQuestion(_resNewFullTreatmentListQuestion);
            New();

            if (btnClicked == DialogResult.Yes)
            {
                SelectAllTreatments();
            }

            Refresh();
        }
        /// <summary>
        /// Adds a blank list, makes it the current row and prepares it for editing. Position is set
        /// with the flag on, so the CurrentChanged event is ignored. CurrentChanged is then called
        /// with the flag off so the owner and treatments load. SetModified(true) takes effect
        /// because the flag is false and a row is current, which turns on Save and Undo and locks
        /// the grid.
        /// </summary>
        private void New()
        {
            Cursor thisCursor;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                DataRow dataRow;

                dataRow = AddDataRow();
                if (dataRow != null)
                {
                    Guid treatmentListGUID;
                    int position;

                    treatmentListGUID = (Guid)dataRow["TreatmentListGUID"];
                    FillTreatmentListList();
                    position = FindPosition(treatmentListGUID);
                    if (position != -1)
                    {
                        _updatingData = true;
                        _bindingManager.Position = position;
                        _updatingData = false;
                        CurrentChanged();
                        DataRow newDataRow;

                        newDataRow = ((DataRowView)_bindingManager.Current).Row;
                        // Selecting the first group loads the new list's, still empty, treatments
                        // for that group.
                        if (cboGroup.Items.Count > 0)
                        {
                            cboGroup.SelectedIndex = 0;
                        }
                        else
                        {
                            cboGroup.SelectedIndex = -1;
                        }
                        SetButtonsNewOnly(false);
                        SetDeleteEnabled(true);
                        SetModified(true);
                        txtTreatmentListName.Enabled = true;
                        txtTreatmentListName.Focus();
                    }
                    // Users without prescription edit rights cannot set another owner, so a new
                    // list is assigned to their employee.
                    if (!_opusGlobal.Permission.HasAccess(OPUS.Main.Entity.CP_ERecept_Prescriptions, OPUS.Main.Permission.Edit))
                    {
                        ctrlInternalActor_OwnedBy.EmployeeSelected = true;
                    }
                }
                else
                {
                    // A null row counts as a failure to create, reported with the create-failed
                    // text.
                    throw new Exception(_resCreateFailed);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex, _resCreateFailed);
            }
            finally
            {
                Cursor.Current = thisCursor;
            }
        }
        /// <summary>
        /// Appends a row with a new GUID, the placeholder name and all three owner IDs null, which
        /// the grid shows as owned by All. Any failure is rethrown as the create-failed message.
        /// </summary>
        private DataRow AddDataRow()
        {
            DataRow dataRow = null;
            try
            {
                DataTable dataTable;

                dataTable = _dsTreatmentList.Tables["TreatmentList"];
                dataRow = dataTable.NewRow();
                dataRow.BeginEdit();
                dataRow["TreatmentListGUID"] = Guid.NewGuid();
                dataRow["ListName"] = _resNew_;
                dataRow["Enterprise_ID"] = DBNull.Value;
                dataRow["Business_ID"] = DBNull.Value;
                dataRow["Employee_ID"] = DBNull.Value;
                dataRow.EndEdit();
                dataTable.Rows.Add(dataRow);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                throw new Exception(_resCreateFailed);
            }
            return dataRow;
        }
        private void cmdDelete_Click(object sender, EventArgs e)
        {
            Delete();
        }
        private void dgvTreatmentLists_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
        }
        /// <summary>
        /// Makes the list of the clicked grid row current. Real clicks and calls from other methods
        /// both arrive here. Other methods clear _updatingData just around the call, because
        /// nothing happens while it is set. The row's GUID is looked up with FindPosition, and
        /// CurrentChanged is then called with the flag cleared to load the editor. Row or column
        /// index -1, for example a header cell, takes the branch that sets Position to -1 with the
        /// flag cleared.
        /// </summary>
        private void dgvTreatmentLists_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            bool updatingData;

            updatingData = _updatingData;
            try
            {
                if (!_updatingData && _bindingManager != null)
                {
                    if ((e.RowIndex != -1) && (e.ColumnIndex != -1))
                    {
                        _updatingData = true;
                        // Validation marks from the previous list are cleared before another list
                        // is loaded.
                        errorProvider.Clear();
                        errorProvider.ClearErrors();
                        Guid treatmentListGUID;
                        int position;

                        treatmentListGUID = (Guid)dgvTreatmentLists[colTreatmentListGUID.Name, e.RowIndex].Value;
                        position = FindPosition(treatmentListGUID);
                        if (position != -1)
                        {
                            _bindingManager.Position = -1;
                            _bindingManager.Position = position;
                            _updatingData = false;
                            CurrentChanged();
                            _updatingData = true;
                        }
                        else
                        {
                            _updatingData = false;
                            _bindingManager.Position = -1;
                            _updatingData = true;
                        }
                    }
                    else
                    {
                        _updatingData = false;
                        _bindingManager.Position = -1;
                        _updatingData = true;
                    }
                    SetDeleteEnabled(true);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Keeps the selected list visible and loaded after the user sorts the grid. For a selected
        /// row at index 12, the first displayed row becomes 7, which leaves five rows above it.
        /// Rows above index 5 need no scrolling. The row is then reloaded through CellClick with
        /// the flag cleared.
        /// </summary>
        private void dgvTreatmentLists_Sorted(object sender, EventArgs e)
        {
            if ((dgvTreatmentLists.SelectedRows != null) && (dgvTreatmentLists.SelectedRows.Count > 0))
            {
                int i = dgvTreatmentLists.SelectedRows[0].Index;
                if (i != -1)
                {
                    int pageSize = 5;
                    if (i >= pageSize)
                    {
                        dgvTreatmentLists.FirstDisplayedScrollingRowIndex = i - pageSize;
                    }
                    bool updatingData = _updatingData;
                    _updatingData = false;
                    dgvTreatmentLists.Rows[i].Selected = true;
                    dgvTreatmentLists_CellClick(this, new DataGridViewCellEventArgs(0, i));
                    _updatingData = updatingData;
                }
            }
        }
        /// <summary>
        /// The check box looks like a toggle button, with a dark background while checked. Each
        /// change flips the Selection panel, so its visible state follows the number of toggles and
        /// not the check state.
        /// </summary>
        private void cmdAdvanced_CheckedChanged(object sender, EventArgs e)
        {
            if (cmdAdvanced.CheckState == CheckState.Checked)
            {
                cmdAdvanced.BackColor = SystemColors.ControlDark;
            }
            else
            {
                cmdAdvanced.BackColor = Color.Transparent;
            }
            SetAdvancedVisible(!grpSelection.Visible);
        }
        /// <summary>
        /// Asks for confirmation, then reports the list's links returned by
        /// GetTreatmentListLinkCount. Item1 is read as employeeCount and Item2 as macroCount.
        /// Without links, one Yes is enough. With links, a second warning names the employee count,
        /// the macro count or both, and that answer decides. The combined message receives
        /// macroCount as {0} and employeeCount as {1}.
        /// </summary>
        private bool CanDelete(Guid treatmentListGuid, String treatmentListName)
        {
            if (UserMessage.ShowWarningQuestion(string.Format(_resDeleteTreatmentList, treatmentListName)) != DialogResult.Yes)
            {
                return false;
            }

            var linkCount = _opusGlobal.MainWebService.GetTreatmentListLinkCount(treatmentListGuid);

            var employeeCount = linkCount.Item1;
            var macroCount = linkCount.Item2;

            if (employeeCount == 0 && macroCount == 0)
            {
                return true;
            }

            if (employeeCount > 0 && macroCount == 0)
            {
                return (UserMessage.ShowWarningQuestion(string.Format(Properties.Resources.frmTreatmentList_DeleteTreatmentListLinkProvider, employeeCount)) == DialogResult.Yes);
            }

            if (employeeCount == 0 && macroCount > 0)
            {
                return (UserMessage.ShowWarningQuestion(string.Format(Properties.Resources.frmTreatmentList_DeleteTreatmentListLinkMacro, macroCount)) == DialogResult.Yes);
            }

            return (UserMessage.ShowWarningQuestion(string.Format(Properties.Resources.frmTreatmentList_DeleteTreatmentListLinkProviderAndMacro, macroCount, employeeCount)) == DialogResult.Yes);
        }
        /// <summary>
        /// Deletes the current list. Link rows are marked deleted locally, and the server is told
        /// to remove macro links and settings entries right away. The link changes are then sent. A
        /// list that was never saved (RowState Added) is only removed from the local table. A saved
        /// list is deleted and sent, the grid is rebuilt and the first row is selected. Any
        /// exception runs Undo and shows the delete-failed text. An early return still leaves
        /// _updatingData false through finally.
        /// </summary>
        private void Delete()
        {
            Cursor thisCursor;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            _updatingData = true;
            try
            {
                if ((_bindingManager != null) && (_bindingManager.Position != -1))
                {
                    DataRowView dataRowView;

                    dataRowView = (DataRowView)_bindingManager.Current;
                    // Pending text box edits are written first, so the name shown in the
                    // confirmation matches the row.
                    _bindingManager.EndCurrentEdit();

                    if (dataRowView["TreatmentListGUID"] != DBNull.Value)
                    {
                        Guid treatmentListGUID;

                        treatmentListGUID = (Guid)dataRowView["TreatmentListGUID"];
                        var treatmentListName = txtTreatmentListName.Text;

                        if (!CanDelete(treatmentListGUID, treatmentListName))
                        {
                            return;
                        }
 
                        var dataTable = _dsLnkTreatmentListChosen.Tables["LnkTreatmentList"];
                        if (dataTable != null)
                        {
                            // Every link row of this list is marked deleted, including rows of
                            // groups not shown at the moment, so HasChanges below picks them all
                            // up.
                            var dataRows = dataTable.Select(string.Format(@"[TreatmentList_GUID] = '{0}'", treatmentListGUID.ToString()));

                            foreach (var dataRow in dataRows)
                            {
                                dataRow.Delete();
                            }
                        }

                        _opusGlobal.MainWebService.DeleteLinkBetweenTreatmentListAndMacro(treatmentListGUID);
                        _opusGlobal.MainWebService.DeleteTreatmentListInSettings(treatmentListGUID);

                    }

                    if (_dsLnkTreatmentListChosen.HasChanges())
                    {
                        DataSet dsLnkTreatmentListChosen;
                        DataSet dsResult;

                        dsLnkTreatmentListChosen = _dsLnkTreatmentListChosen.GetChanges();
                        dsResult = _opusGlobal.MainWebService.UpdateLnkTreatmentList(dsLnkTreatmentListChosen);
                        if (dsResult != null)
                        {
                            _dsLnkTreatmentListChosen.AcceptChanges();
                        }
                        else
                        {
                            System.Diagnostics.Trace.WriteLine(_resDeleteFailed);
                            HandleError(new Exception(_resDeleteFailed));
                            return;
                        }
                    }

                    // An Added row has no server copy, so it is removed from the table and not
                    // sent as a delete.
                    if (dataRowView.Row.RowState == DataRowState.Added)
                    {
                        dataRowView.Row.Table.Rows.Remove(dataRowView.Row);
                    }
                    else
                    {
                        dataRowView.Delete();
                        if (_dsTreatmentList.HasChanges())
                        {
                            DataSet dsTreatmentList;
                            DataSet dsResult;

                            dsTreatmentList = _dsTreatmentList.GetChanges();
                            dsResult = _opusGlobal.MainWebService.UpdateTreatmentList(dsTreatmentList);
                            if (dsResult != null)
                            {
                                _dsTreatmentList.Merge(dsResult);
                                _dsTreatmentList.AcceptChanges();
                            }
                            else
                            {
                                System.Diagnostics.Trace.WriteLine(_resDeleteFailed);
                                HandleError(new Exception(_resDeleteFailed));
                                return;
                            }
                        }
                        FillTreatmentListList();
                        if (dgvTreatmentLists.Rows.Count > 0)
                        {
                            _updatingData = false;
                            dgvTreatmentLists.Rows[0].Selected = true;
                            dgvTreatmentLists_CellClick(this, new DataGridViewCellEventArgs(0, 0));
                            _updatingData = true;
                            SetButtonsNewOnly(false);
                        }
                        else
                        {
                            Clear();
                            SetButtonsNewOnly(true);
                        }
                        errorProvider.Clear();
                        errorProvider.ClearErrors();
                        SetDeleteEnabled(false);
                        SetModified(false);
                    }
                }
            }
            catch (System.Data.SqlClient.SqlException sqle)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: '{0}' [{1}]", sqle.Message, sqle.Number));
                Undo();
                UserMessage.ShowError(this, _resDeleteFailed);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: '{0}'", ex.Message));
                Undo();
                UserMessage.ShowError(this, _resDeleteFailed);
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = false;
            }
        }
        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }
        #endregion
        #region General - Selection

        /// <summary>
        /// Unsaved edits must be saved or discarded before a new selection replaces
        /// _dsTreatmentList.
        /// </summary>
        private void cmdSelect_Click(object sender, EventArgs e)
        {
            if (OkToLeave(true))
            {
                SelectList(true);
            }
        }
        /// <summary>
        /// Fetches the lists that match the Selection actor control and the View radios, then
        /// rebuilds the grid, the text box bindings and the binding manager, in that order. With
        /// select true it also loads the first row, or switches to New only when nothing matched.
        /// If neither View radio is checked, the AccessibleFor view is used.
        /// </summary>
        private void SelectList(bool select)
        {
            Cursor thisCursor;
            bool updatingData;

            thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            updatingData = _updatingData;
            try
            {
                // Suppress router
                _updatingData = true;

                OPUS.Data.Main.TreatmentListSelection treatmentListSelection;
                OPUS.Data.Main.TreatmentListView treatmentListView;
                int? enterpriseID;
                int? businessID;
                int? employeeID;

                treatmentListSelection = OPUS.Data.Main.TreatmentListSelection.All;
                treatmentListView = OPUS.Data.Main.TreatmentListView.AccessibleFor;
                enterpriseID = default(int?);
                businessID = default(int?);
                employeeID = default(int?);
                // GetSelection overwrites the defaults above with whatever level the Selection
                // control has checked.
                GetSelection(ctrlInternalActor_Selection, ref treatmentListSelection, ref enterpriseID, ref businessID, ref employeeID);
                if (rdoAccessibleFor.Checked)
                {
                    treatmentListView = OPUS.Data.Main.TreatmentListView.AccessibleFor;
                }
                else if (rdoOwnedBy.Checked)
                {
                    treatmentListView = OPUS.Data.Main.TreatmentListView.OwnedBy;
                }

                _dsTreatmentList = _opusGlobal.MainWebService.GetTreatmentList(treatmentListSelection, treatmentListView, enterpriseID, businessID, employeeID);

                FillTreatmentListList();

                // The bindings and the manager must be rebuilt for every fetch, because the old
                // ones point at the replaced data set.
                SetDataBoundControls();
                RebindDataSet();
                if (select)
                {
                    if (dgvTreatmentLists.Rows.Count != 0)
                    {
                        _updatingData = false;
                        dgvTreatmentLists.Rows[0].Selected = true;
                        dgvTreatmentLists_CellClick(this, new DataGridViewCellEventArgs(0, 0));
                        _updatingData = true;
                        SetButtonsNewOnly(false);
                    }
                    else
                    {
                        Clear();
                        SetButtonsNewOnly(true);
                    }
                }
                SetDeleteEnabled(true);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = thisCursor;
                _updatingData = updatingData;
            }
        }
        /// <summary>
        /// Shows the current row's owner in the owner picker. The first non-null ID decides the
        /// level, in the order enterprise, business, employee. With none set, All is checked. For a
        /// business or employee owner, the parent enterprise (and the business, for an employee) is
        /// looked up through _dsControlFiller_OwnedBy and put in its combo before the child value
        /// is set. If no business is found for an employee, the business combo is emptied.
        /// </summary>
        private void GetOwnedBy()
        {
            if ((_bindingManager != null) && (_bindingManager.Position != -1))
            {
                DataRowView dataRowView;
                int? enterpriseID;
                int? businessID;
                int? employeeID;

                dataRowView = (DataRowView)_bindingManager.Current;
                enterpriseID = (dataRowView["Enterprise_ID"] == DBNull.Value ? null : (int?)dataRowView["Enterprise_ID"]);
                businessID = (dataRowView["Business_ID"] == DBNull.Value ? null : (int?)dataRowView["Business_ID"]);
                employeeID = (dataRowView["Employee_ID"] == DBNull.Value ? null : (int?)dataRowView["Employee_ID"]);

                // Every option is cleared first so the previous list's owner level does not remain
                // checked.
                rdoAll_OwnedBy.Checked = false;
                ctrlInternalActor_OwnedBy.optEnterprise.Checked = false;
                ctrlInternalActor_OwnedBy.optBusiness.Checked = false;
                ctrlInternalActor_OwnedBy.optEmployee.Checked = false;
                if (enterpriseID != null)
                {
                    ctrlInternalActor_OwnedBy.optEnterprise.Checked = true;
                    ctrlInternalActor_OwnedBy.cboEnterprise.SelectedValue = enterpriseID;
                }
                else if (businessID != null)
                {
                    enterpriseID = _dsControlFiller_OwnedBy.GetFirstEnterpriseIDByBusinessID(businessID);
                    if (enterpriseID != null)
                    {
                        ctrlInternalActor_OwnedBy.cboEnterprise.SelectedValue = enterpriseID;
                    }
                    ctrlInternalActor_OwnedBy.optBusiness.Checked = true;
                    ctrlInternalActor_OwnedBy.cboBusiness.SelectedValue = businessID;
                }
                else if (employeeID != null)
                {
                    enterpriseID = _dsControlFiller_OwnedBy.GetFirstEnterpriseIDByEmployeeID(employeeID);
                    if (enterpriseID != null)
                    {
                        ctrlInternalActor_OwnedBy.cboEnterprise.SelectedValue = enterpriseID;
                    }
                    businessID = _dsControlFiller_OwnedBy.GetFirstBusinessIDByEmployeeID(employeeID);
                    if (businessID != null)
                    {
                        ctrlInternalActor_OwnedBy.cboBusiness.SelectedValue = businessID;
                    }
                    else
                    {
                        ctrlInternalActor_OwnedBy.cboBusiness.SelectedIndex = -1;
                    }
                    ctrlInternalActor_OwnedBy.optEmployee.Checked = true;
                    ctrlInternalActor_OwnedBy.cboEmployee.SelectedValue = employeeID;
                }
                else
                {
                    rdoAll_OwnedBy.Checked = true;
                }
            }
        }
        /// <summary>
        /// Writes the owner picker's choice into the current row so that exactly one ID, or none,
        /// is set. It also stores the chosen display name, which the grid shows after a rebuild. If
        /// the chosen level has no ID, all three IDs become null and the name column gets "n/a".
        /// The grid then shows that row as owned by All, because the name column is not read when
        /// no ID is set. It returns false only when there is no current row.
        /// </summary>
        private bool SetOwnedBy(OPUS.Data.Main.TreatmentListSelection ownedBySelection)
        {
            bool result = false;
            if ((_bindingManager != null) && (_bindingManager.Position != -1))
            {
                DataRowView dataRowView;
                OPUS.Data.Main.TreatmentListSelection selection;
                int? enterpriseID;
                int? businessID;
                int? employeeID;

                dataRowView = (DataRowView)_bindingManager.Current;
                selection = OPUS.Data.Main.TreatmentListSelection.All;
                enterpriseID = default(int?);
                businessID = default(int?);
                employeeID = default(int?);
                GetSelection(ctrlInternalActor_OwnedBy, ref selection, ref enterpriseID, ref businessID, ref employeeID);
                // GetSelection above filled the IDs from the combos. The switch follows the level
                // the caller asked for, even when the checked level differs.
                switch (ownedBySelection)
                {
                    case OPUS.Data.Main.TreatmentListSelection.All:
                    // No owner (Unrelated in another version) is All: the list is owned by everyone, stored as
                    // three nulls.
                        dataRowView["Enterprise_ID"] = DBNull.Value;
                        dataRowView["Business_ID"] = DBNull.Value;
                        dataRowView["Employee_ID"] = DBNull.Value;
                        result = true;
                        break;
                    case OPUS.Data.Main.TreatmentListSelection.Enterprise:
                        if (enterpriseID != null)
                        {
                            dataRowView["Enterprise_ID"] = enterpriseID;
                            dataRowView["Business_ID"] = DBNull.Value;
                            dataRowView["Employee_ID"] = DBNull.Value;
                            dataRowView["EnterpriseName"] = ctrlInternalActor_OwnedBy.cboEnterprise.Text;
                            result = true;
                        }
                        else
                        {
                            dataRowView["Enterprise_ID"] = DBNull.Value;
                            dataRowView["Business_ID"] = DBNull.Value;
                            dataRowView["Employee_ID"] = DBNull.Value;
                            dataRowView["EnterpriseName"] = "n/a";
                            result = true;
                        }
                        break;
                    case OPUS.Data.Main.TreatmentListSelection.Business:
                        if (businessID != null)
                        {
                            dataRowView["Enterprise_ID"] = DBNull.Value;
                            dataRowView["Business_ID"] = businessID;
                            dataRowView["Employee_ID"] = DBNull.Value;
                            dataRowView["BusinessName"] = ctrlInternalActor_OwnedBy.cboBusiness.Text;
                            result = true;
                        }
                        else
                        {
                            dataRowView["Enterprise_ID"] = DBNull.Value;
                            dataRowView["Business_ID"] = DBNull.Value;
                            dataRowView["Employee_ID"] = DBNull.Value;
                            dataRowView["BusinessName"] = "n/a";
                            result = true;
                        }
                        break;
                    case OPUS.Data.Main.TreatmentListSelection.Employee:
                        if (employeeID != null)
                        {
                            dataRowView["Enterprise_ID"] = DBNull.Value;
                            dataRowView["Business_ID"] = DBNull.Value;
                            dataRowView["Employee_ID"] = employeeID;
                            dataRowView["EmployeeName"] = ctrlInternalActor_OwnedBy.cboEmployee.Text;
                            result = true;
                        }
                        else
                        {
                            dataRowView["Enterprise_ID"] = DBNull.Value;
                            dataRowView["Business_ID"] = DBNull.Value;
                            dataRowView["Employee_ID"] = DBNull.Value;
                            dataRowView["EmployeeName"] = "n/a";
                            result = true;
                        }
                        break;
                }
            }
            return result;
        }
        /// <summary>
        /// This reads the chosen actor level from an actor control. Enterprise takes precedence
        /// over business, and business over employee. If none is checked, the result is All (no owner)
        /// with all IDs null. An empty combo value (DBNull) becomes null. Exceptions are only
        /// traced, which leaves the values as they were at the point of failure.
        /// </summary>
        private static void GetSelection(ctrlInternalActor ctrlInternalActor, ref OPUS.Data.Main.TreatmentListSelection treatmentListSelection, ref int? enterpriseID, ref int? businessID, ref int? employeeID)
        {
            try
            {
                treatmentListSelection = OPUS.Data.Main.TreatmentListSelection.All;
                enterpriseID = default(int?);
                businessID = default(int?);
                employeeID = default(int?);
                if (ctrlInternalActor.EnterpriseSelected)
                {
                    treatmentListSelection = OPUS.Data.Main.TreatmentListSelection.Enterprise;
                    // A combo with no value gives null SelectedValue, and the cast to int? also
                    // turns that into null.
                    enterpriseID = (ctrlInternalActor.cboEnterprise.SelectedValue == DBNull.Value ? null : (int?)ctrlInternalActor.cboEnterprise.SelectedValue);
                    businessID = default(int?);
                    employeeID = default(int?);
                }
                else if (ctrlInternalActor.BusinessSelected)
                {
                    treatmentListSelection = OPUS.Data.Main.TreatmentListSelection.Business;
                    enterpriseID = (ctrlInternalActor.cboEnterprise.SelectedValue == DBNull.Value ? null : (int?)ctrlInternalActor.cboEnterprise.SelectedValue);
                    businessID = (ctrlInternalActor.cboBusiness.SelectedValue == DBNull.Value ? null : (int?)ctrlInternalActor.cboBusiness.SelectedValue);
                    employeeID = default(int?);
                }
                else if (ctrlInternalActor.EmployeeSelected)
                {
                    treatmentListSelection = OPUS.Data.Main.TreatmentListSelection.Employee;
                    enterpriseID = (ctrlInternalActor.cboEnterprise.SelectedValue == DBNull.Value ? null : (int?)ctrlInternalActor.cboEnterprise.SelectedValue);
                    businessID = (ctrlInternalActor.cboBusiness.SelectedValue == DBNull.Value ? null : (int?)ctrlInternalActor.cboBusiness.SelectedValue);
                    employeeID = (ctrlInternalActor.cboEmployee.SelectedValue == DBNull.Value ? null : (int?)ctrlInternalActor.cboEmployee.SelectedValue);
                }
                else
                {
                    treatmentListSelection = OPUS.Data.Main.TreatmentListSelection.All;
                    enterpriseID = default(int?);
                    businessID = default(int?);
                    employeeID = default(int?);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        /// <summary>
        /// Loads both sides of ctrlTreatments for the current list and group. It fetches the full
        /// catalog and gives the control the catalog filtered by TreatmentCode_ID and the link
        /// table filtered by the list GUID, ordered by Priority. Without a selected group, the
        /// lists stay empty. Without a current row, both data sets are set to null.
        /// </summary>
        private void GetSelectedTreatments()
        {
            try
            {
                ctrlTreatments.Clear();
                txtTreatmentTextNotSelected.Clear();
                txtPrintoutTextNotSelected.Clear();
                txtTreatmentTextSelected.Clear();
                txtPrintoutTextSelected.Clear();
                int? treatmentCodeID = (cboGroup.SelectedValue == DBNull.Value ? null : (int?)cboGroup.SelectedValue);
                int? internalCode = null;
                int? regionCode = null;

                if ((_bindingManager != null) && (_bindingManager.Position != -1))
                {
                    if (treatmentCodeID != null)
                    {
                        Guid treatmentListGUID;

                        treatmentListGUID = (Guid)((DataRowView)_bindingManager.Current)["TreatmentListGUID"];

                        // internalCode and regionCode are both null here, so the same catalog
                        // request is sent every time.
                        _dsTreatmentNotChosen = _opusGlobal.MainWebService.GetTreatment(null, internalCode, regionCode, null);

                        if (_dsTreatmentNotChosen != null)
                        {
                            DataTable dataTable = null;
                            dataTable = _dsTreatmentNotChosen.Tables["Treatment"];
                            if (dataTable != null)
                            {
                                ctrlTreatments.ParentDataTable = dataTable;
                                ctrlTreatments.ParentValueMember = "TreatmentGUID";
                                ctrlTreatments.ParentBaseColumn = "TreatmentCode_ID";
                                ctrlTreatments.ParentBaseValue = treatmentCodeID;

                                if (_dsLnkTreatmentListChosen != null)
                                {
                                    DataTable linkTable = null;
                                    linkTable = _dsLnkTreatmentListChosen.Tables["LnkTreatmentList"];
                                    if (linkTable != null)
                                    {
                                        ctrlTreatments.ForeignDataTable = linkTable;
                                        ctrlTreatments.ForeignValueColumn = "Treatment_GUID";
                                        ctrlTreatments.ForeignSortColumn = "Priority";
                                        ctrlTreatments.ForeignBaseColumn = "TreatmentList_GUID";
                                        ctrlTreatments.ForeignBaseValue = treatmentListGUID;

                                        ctrlTreatments.NotChosenFilter = true;
                                        ctrlTreatments.ChosenFilter = true;

                                        ctrlTreatments.SuspendPaint();
                                        // Painting is suspended while the control reloads its
                                        // lists. This full load passes true, while
                                        // UpdateSelectedTreatments passes false after changing
                                        // only the base values.
                                        ctrlTreatments.LoadValues(true);
                                        ctrlTreatments.ResumePaint();
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    _dsTreatmentNotChosen = null;
                    _dsLnkTreatmentListChosen = null;
                    GC.Collect();
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }
        /// <summary>
        /// Used on a group change. It reuses the data sets and column settings that
        /// GetSelectedTreatments set up and only changes the group ID and list GUID before
        /// reloading. Until GetSelectedTreatments has run for a row, both data sets are null and
        /// this only clears the lists.
        /// </summary>
        private void UpdateSelectedTreatments()
        {
            try
            {
                ctrlTreatments.Clear();
                txtTreatmentTextNotSelected.Clear();
                txtPrintoutTextNotSelected.Clear();
                txtTreatmentTextSelected.Clear();
                txtPrintoutTextSelected.Clear();
                int? treatmentCodeID = (cboGroup.SelectedValue == DBNull.Value ? null : (int?)cboGroup.SelectedValue);

                if (((_bindingManager != null) && (_bindingManager.Position != -1)) && (treatmentCodeID != null))
                {
                    Guid treatmentListGUID;

                    treatmentListGUID = (Guid)((DataRowView)_bindingManager.Current)["TreatmentListGUID"];
                    if ((_dsTreatmentNotChosen != null) && (_dsLnkTreatmentListChosen != null))
                    {
                        ctrlTreatments.ParentBaseValue = treatmentCodeID;
                        ctrlTreatments.ForeignBaseValue = treatmentListGUID;

                        ctrlTreatments.SuspendPaint();
                        ctrlTreatments.LoadValues(false);
                        ctrlTreatments.ResumePaint();
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }
        /// <summary>
        /// Choosing All in the Selection panel clears and hides every actor level. This runs even
        /// while _updatingData is set, so SetDefaults can use it.
        /// </summary>
        private void rdoAll_Selection_CheckedChanged(object sender, EventArgs e)
        {
            if (rdoAll_Selection.Checked)
            {
                ctrlInternalActor_Selection.EnterpriseSelected = false;
                ctrlInternalActor_Selection.cboEnterprise.Visible = false;
                ctrlInternalActor_Selection.BusinessSelected = false;
                ctrlInternalActor_Selection.cboBusiness.Visible = false;
                ctrlInternalActor_Selection.EmployeeSelected = false;
                ctrlInternalActor_Selection.cboEmployee.Visible = false;
            }
        }
        /// <summary>
        /// rdoAll_Selection sits directly in grpSelection, while the actor options sit inside the
        /// user control. Because they are in different containers, WinForms does not uncheck All by
        /// itself, so each level callback does it.
        /// </summary>
        private void Enterprise_Selection_CheckedChanged(bool isChecked)
        {
            if ((!_updatingData) && (isChecked))
            {
                if (rdoAll_Selection.Checked)
                {
                    rdoAll_Selection.Checked = false;
                }
            }
        }
        private void Business_Selection_CheckedChanged(bool isChecked)
        {
            if ((!_updatingData) && (isChecked))
            {
                if (rdoAll_Selection.Checked)
                {
                    rdoAll_Selection.Checked = false;
                }
            }
        }
        private void Employee_Selection_CheckedChanged(bool isChecked)
        {
            if ((!_updatingData) && (isChecked))
            {
                if (rdoAll_Selection.Checked)
                {
                    rdoAll_Selection.Checked = false;
                }
            }
        }
        #endregion
        #region General - OwnedBy
        /// <summary>
        /// Typing a non-empty name removes an earlier validation error. SetModified ignores the
        /// change while the form loads data or has no current row.
        /// </summary>
        private void txtTreatmentListName_TextChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                if ((txtTreatmentListName.Text != "") && (errorProvider.GetError(txtTreatmentListName) != ""))
                {
                    errorProvider.SetError(txtTreatmentListName, "");
                }
                SetModified(true);
            }
        }
        /// <summary>
        /// Choosing All in the owner picker hides the actor combos and writes three null IDs into
        /// the current row. Only a user change, with the flag clear, marks the list as modified.
        /// </summary>
        private void rdoAll_OwnedBy_CheckedChanged(object sender, EventArgs e)
        {
            if (rdoAll_OwnedBy.Checked)
            {
                ctrlInternalActor_OwnedBy.EnterpriseSelected = false;
                ctrlInternalActor_OwnedBy.cboEnterprise.Visible = false;
                ctrlInternalActor_OwnedBy.BusinessSelected = false;
                ctrlInternalActor_OwnedBy.cboBusiness.Visible = false;
                ctrlInternalActor_OwnedBy.EmployeeSelected = false;
                ctrlInternalActor_OwnedBy.cboEmployee.Visible = false;

                if ((!_updatingData) && (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.All)))
                {
                    SetModified(true);
                }
            }
        }
        /// <summary>
        /// Checking an owner level unchecks All. The row is written only when the level's combo
        /// already has a selection and DisableCboLayout is false. Otherwise the owner stays as it
        /// was until a combo value is picked.
        /// </summary>
        private void Enterprise_OwnedBy_CheckedChanged(bool isChecked)
        {
            if ((!_updatingData) && (isChecked))
            {
                if (rdoAll_OwnedBy.Checked)
                {
                    rdoAll_OwnedBy.Checked = false;
                }
                if ((!ctrlInternalActor_OwnedBy.DisableCboLayout) && (ctrlInternalActor_OwnedBy.cboEnterprise.SelectedIndex != -1) && (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Enterprise)))
                {
                    SetModified(true);
                }
            }
        }
        private void Business_OwnedBy_CheckedChanged(bool isChecked)
        {
            if ((!_updatingData) && (isChecked))
            {
                if (rdoAll_OwnedBy.Checked)
                {
                    rdoAll_OwnedBy.Checked = false;
                }
                if ((!ctrlInternalActor_OwnedBy.DisableCboLayout) && (ctrlInternalActor_OwnedBy.cboBusiness.SelectedIndex != -1) && (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Business)))
                {
                    SetModified(true);
                }
            }
        }
        private void Employee_OwnedBy_CheckedChanged(bool isChecked)
        {
            if ((!_updatingData) && (isChecked))
            {
                if (rdoAll_OwnedBy.Checked)
                {
                    rdoAll_OwnedBy.Checked = false;
                }
                if ((!ctrlInternalActor_OwnedBy.DisableCboLayout) && (ctrlInternalActor_OwnedBy.cboEmployee.SelectedIndex != -1) && (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Employee)))
                {
                    SetModified(true);
                }
            }
        }
        /// <summary>
        /// The enterprise combo is read for all three levels by GetSelection, so a change is
        /// written for whichever level is checked.
        /// </summary>
        private void Enterprise_OwnedBy_SelectedIndexChanged(int selectedIndex)
        {
            if ((!_updatingData) && (!ctrlInternalActor_OwnedBy.DisableCboLayout) && (selectedIndex != -1))
            {
                if (ctrlInternalActor_OwnedBy.optEnterprise.Checked)
                {
                    if (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Enterprise))
                    {
                        SetModified(true);
                    }
                }
                else if (ctrlInternalActor_OwnedBy.optBusiness.Checked)
                {
                    if (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Business))
                    {
                        SetModified(true);
                    }
                }
                else if ((ctrlInternalActor_OwnedBy.optEmployee.Checked) && (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Employee)))
                {
                    SetModified(true);
                }
            }
        }
        /// <summary>
        /// The business combo feeds both the business and the employee level, so a change here
        /// rewrites either of them.
        /// </summary>
        private void Business_OwnedBy_SelectedIndexChanged(int selectedIndex)
        {
            if ((!_updatingData) && (!ctrlInternalActor_OwnedBy.DisableCboLayout) && (selectedIndex != -1))
            {
                if (ctrlInternalActor_OwnedBy.optBusiness.Checked)
                {
                    if (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Business))
                    {
                        SetModified(true);
                    }
                }
                else if ((ctrlInternalActor_OwnedBy.optEmployee.Checked) && (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Employee)))
                {
                    SetModified(true);
                }
            }
        }
        /// <summary>
        /// Only an employee owner reads the employee combo, so other levels ignore this change.
        /// </summary>
        private void Employee_OwnedBy_SelectedIndexChanged(int selectedIndex)
        {
            if ((!_updatingData) && (!ctrlInternalActor_OwnedBy.DisableCboLayout) && (selectedIndex != -1) && (ctrlInternalActor_OwnedBy.optEmployee.Checked) && (SetOwnedBy(OPUS.Data.Main.TreatmentListSelection.Employee)))
            {
                SetModified(true);
            }
        }
        #endregion
        #region Treatments

        /// <summary>
        /// Filters the groups by the chosen category and selects the first one. For category ID 3
        /// the filter is "Type = '3'". Selecting index 0 raises cboGroup_SelectedIndexChanged,
        /// which reloads the treatments for that group. SelectedValue is cast to int, so the
        /// category items must carry integer values.
        /// </summary>
        private void cboCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if ((!_updatingData) && (cboCategory.SelectedIndex != -1))
                {
                    int treatmentCodeType_ID;

                    RefreshIfNotSelectingAll();
                    treatmentCodeType_ID = (int)cboCategory.SelectedValue;
                    string filterExpression = string.Format("{0} = '{1}'", "Type", treatmentCodeType_ID);
                    FillGroupCombo(filterExpression);
                    if (cboGroup.Items.Count > 0)
                    {
                        cboGroup.SelectedIndex = 0;
                    }
                    else
                    {
                        cboGroup.SelectedIndex = -1;
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Refresh repaints the form after each combo change. It is skipped during
        /// SelectAllTreatments, which repaints once per category instead.
        /// </summary>
        private void RefreshIfNotSelectingAll()
        {
            if (!_selectingAllTreatments)
            {
                Refresh();    
            }
        }

        /// <summary>
        /// Shows the group name above the chosen list and reloads both lists for the new group.
        /// When no group is selected, only the label is cleared. Exceptions are traced and not
        /// shown to the user.
        /// </summary>
        private void cboGroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (!_updatingData)
                {
                    RefreshIfNotSelectingAll();

                    if ((cboGroup.SelectedIndex != -1) && (cboGroup.SelectedValue != null))
                    {
                        txtGroupName.Text = cboGroup.Text;
                        UpdateSelectedTreatments();
                    }
                    else
                    {
                        txtGroupName.Text = "";
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        /// <summary>
        /// Builds the left-list text as "InternalCode - shortened Text". Take a 50-character text:
        /// the search starts at index 29. If the first space, period, comma or backslash is at 34,
        /// the first 34 characters are kept. If it is at 45, which is not below 40, the first 30
        /// are kept. Texts of 30 characters or fewer are kept whole. Any error yields an empty
        /// string.
        /// </summary>
        private string GetNotSelectedDisplayString(DataRow dataRow)
        {
            String displayString = "";
            try
            {
                if (dataRow != null)
                {
                    if (dataRow["InternalCode"] != DBNull.Value)
                    {
                        displayString = (string)dataRow["InternalCode"];
                    }

                    if (dataRow["Text"] != DBNull.Value)
                    {
                        if (displayString != "")
                        {
                            displayString += " - ";
                        }

                        string text = (string)dataRow["Text"];
                        Char[] delimiters = new Char[] { ' ', '.', ',', '\\' };
                        // The start index is kept inside the string, so short or empty texts do
                        // not throw. Those texts are kept whole by the first branch anyway.
                        int index = text.IndexOfAny(delimiters, Math.Min(elementCount - 1, Math.Max(text.Length - 1, 0)));
                        string newText = "";
                        if (text.Length <= elementCount)
                        {
                            newText = text;
                        }
                        else if ((index != -1) && (index < (elementCount + 10)))
                        {
                            newText = text.Substring(0, Math.Min(index, text.Length));
                        }
                        else
                        {
                            newText = text.Substring(0, elementCount);
                        }
                        displayString += newText;
                    }
                }

            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                displayString = "";
            }
            return displayString;
        }
        /// <summary>
        /// Receives the link row that ctrlTreatments created on Add. Columns the control left null
        /// are filled from the matching catalog row, found by GUID, and a null Priority becomes 0
        /// as a double. If the catalog has no such treatment, the form is not marked as modified.
        /// </summary>
        private void AddClick(DataRow dataRow)
        {
            try
            {
                if ((dataRow != null) && (dataRow["Treatment_GUID"] != DBNull.Value))
                {
                    Guid treatmentGUID = (Guid)dataRow["Treatment_GUID"];
                    var dataTable = _dsTreatmentNotChosen.Tables["Treatment"];
                    if (dataTable != null)
                    {
                        var filterExpression = string.Format(@"[TreatmentGUID] = '{0}'", treatmentGUID.ToString());
                        var dataRows = new DataRow[0];
                        dataRows = dataTable.Select(filterExpression);
                        if (dataRows.Length > 0)
                        {
                            var row = dataRows[0];
                            if (dataRow["TreatmentCode_ID"] == DBNull.Value)
                            {
                                dataRow["TreatmentCode_ID"] = row["TreatmentCode_ID"];
                            }
                            if (dataRow["Name"] == DBNull.Value)
                            {
                                dataRow["Name"] = row["Name"];
                            }
                            if (dataRow["Text"] == DBNull.Value)
                            {
                                dataRow["Text"] = row["Text"];
                            }
                            if (dataRow["PrintOutText"] == DBNull.Value)
                            {
                                dataRow["PrintOutText"] = row["PrintOutText"];
                            }
                            if (dataRow["Priority"] == DBNull.Value)
                            {
                                dataRow["Priority"] = 0d;
                            }
                            SetModified(true);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        /// <summary>
        /// Remove, Up and Down change only the link table, which the control handles, so these
        /// callbacks only mark the list as modified.
        /// </summary>
        private void RemoveClick(DataRow dataRow)
        {
            try
            {
                if (dataRow != null)
                {
                    SetModified(true);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        private void UpClick(DataRow dataRow)
        {
            try
            {
                if (dataRow != null)
                {
                    SetModified(true);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        private void DownClick(DataRow dataRow)
        {
            try
            {
                if (dataRow != null)
                {
                    SetModified(true);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        /// <summary>
        /// Shows the full text and print-out text of the highlighted left-list row, or clears them
        /// if nothing is highlighted. Updates are skipped while painting is suspended.
        /// </summary>
        private void NotSelectedIndexChanged(DataRow dataRow)
        {
            if (!PaintSuspended)
            {
                if (dataRow != null)
                {
                    txtTreatmentTextNotSelected.Text = GetTreatmentText(dataRow);
                    txtPrintoutTextNotSelected.Text = GetPrintoutText(dataRow);
                }
                else
                {
                    txtTreatmentTextNotSelected.Text = "";
                    txtPrintoutTextNotSelected.Text = "";
                }
            }
        }
        private void SelectedIndexChanged(DataRow dataRow)
        {
            if (!PaintSuspended)
            {
                if (dataRow != null)
                {
                    txtTreatmentTextSelected.Text = GetTreatmentText(dataRow);
                    txtPrintoutTextSelected.Text = GetPrintoutText(dataRow);
                }
                else
                {
                    txtTreatmentTextSelected.Text = "";
                    txtPrintoutTextSelected.Text = "";
                }
            }
        }
        private static string GetTreatmentText(DataRow dataRow)
        {
            string treatmentText = "";
            if (dataRow["Text"] != DBNull.Value)
            {
                treatmentText = (string)dataRow["Text"];
            }
            else
            {
                treatmentText = "";
            }
            return treatmentText;
        }
        /// <summary>
        /// AddClick writes "PrintOutText" and this reads "PrintoutText". DataRow column lookup
        /// falls back to a case-insensitive match, so both reach the same column.
        /// </summary>
        private static string GetPrintoutText(DataRow dataRow)
        {
            string printoutText = "";
            if (dataRow["PrintoutText"] != DBNull.Value)
            {
                printoutText = (string)dataRow["PrintoutText"];
            }
            else
            {
                printoutText = "";
            }
            return printoutText;
        }
        /// <summary>
        /// Switches the form between browsing and editing. Modified turns on Save and Undo and
        /// turns off Select, New and the grid, so the user must save or undo before switching
        /// lists. A request for modified is ignored while the flag is set or no row is current, so
        /// loading in code never enables Save. Unmodified is always applied. OkToLeave reads
        /// cmdSave.Enabled as the unsaved-changes flag.
        /// </summary>
        private void SetModified(bool modified)
        {
            if ((modified) && (_updatingData || _bindingManager == null || _bindingManager.Position == -1 || _bindingManager.Count == 0))
                return;
            try
            {
                cmdSelect.Enabled = !modified;
                cmdUndo.Enabled = modified;
                cmdSave.Enabled = modified;
                cmdNew.Enabled = !modified;
                dgvTreatmentLists.Enabled = !modified;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        /// <summary>
        /// Delete is enabled only if the caller allows it and a current row exists.
        /// </summary>
        private void SetDeleteEnabled(bool enable)
        {
            try
            {
                bool enabled = false;
                if ((_bindingManager != null) && (_bindingManager.Count != 0) && (_bindingManager.Position != -1))
                {
                    enabled = true;
                }
                enabled = enabled && enable;
                cmdDelete.Enabled = enabled;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        /// <summary>
        /// Turns the editor on or off. When off, only New makes sense. The owner group is changed
        /// only for users with edit rights, so for others it stays disabled as SetDefaults left it.
        /// </summary>
        private void SetButtonsNewOnly(bool newOnly)
        {
            try
            {
                lblTreatmentLists.Enabled = !newOnly;
                lblTreatmentListName.Enabled = !newOnly;
                if (_opusGlobal.Permission.HasAccess(OPUS.Main.Entity.CP_ERecept_Prescriptions, OPUS.Main.Permission.Edit))
                {
                    grpOwnedBy.Enabled = !newOnly;
                }
                rdoAll_OwnedBy.Enabled = !newOnly;
                ctrlInternalActor_OwnedBy.Enabled = !newOnly;
                txtTreatmentListName.Enabled = !newOnly;
                grpTreatments.Enabled = !newOnly;
                cboGroup.Enabled = !newOnly;
                lblGroup.Enabled = !newOnly;
                lblTreatmentsNotSelected.Enabled = !newOnly;
                lblTreatmentsSelected.Enabled = !newOnly;
                lblTreatmentTextNotSelected.Enabled = !newOnly;
                lblTreatmentTextSelected.Enabled = !newOnly;
                lblPrintoutTextNotSelected.Enabled = !newOnly;
                lblPrintoutTextSelected.Enabled = !newOnly;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        /// <summary>
        /// With the values from InitializeComponent, the label sits at 219 and the grid at 240 with
        /// height 342. Hiding the panel moves the label to the Selection group's top (12) and the
        /// grid to 12 + (240 - 219) = 33, with height 570 - 21 = 549. Showing the panel restores
        /// 219, 240 and 342.
        /// </summary>
        private void SetAdvancedVisible(bool visible)
        {
            if (visible)
            {
                lblTreatmentLists.Top = _initialLblTreatmentListsTop;
                dgvTreatmentLists.Top = _initialDgvTreatmentListsTop;
                dgvTreatmentLists.Height = _initialDgvTreatmentListsHeight;
            }
            else
            {
                lblTreatmentLists.Top = grpSelection.Top;
                dgvTreatmentLists.Top = grpSelection.Top + (_initialDgvTreatmentListsTop - _initialLblTreatmentListsTop);
                dgvTreatmentLists.Height = grpTreatmentList.Height - (_initialDgvTreatmentListsTop - _initialLblTreatmentListsTop);
            }
            grpSelection.Visible = visible;
            grpView.Visible = visible;
            cmdSelect.Visible = visible;
        }
        /// <summary>
        /// Returns whether the caller may continue. Without a current row, or without unsaved
        /// changes (Save disabled), it returns true. Otherwise Yes returns the result of Save, No
        /// runs Undo and returns true, and any other answer returns false. With showCancel the
        /// question also offers Cancel.
        /// </summary>
        private bool OkToLeave(bool showCancel)
        {
            bool result = true;
            try
            {
                if ((_bindingManager != null) && (_bindingManager.Position != -1))
                {
                    if (cmdSave.Enabled)
                    {
                        DialogResult btnClicked;

                        btnClicked = DialogResult.None;
                        if (showCancel)
                        {
                            btnClicked = UserMessage.ShowWarningQuestionCancel(this.ParentForm, _resSaveChangesQuestion);
                        }
                        else
                        {
                            btnClicked = UserMessage.ShowWarningQuestion(this.ParentForm, _resSaveChangesQuestion);
                        }
                        if (btnClicked == DialogResult.Yes)
                        {
                            result = Save();
                        }
                        else if (btnClicked == DialogResult.No)
                        {
                            this.Undo();
                        }
                        else
                        {
                            result = false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            return result;
        }
        /// <summary>
        /// Checks the typed name before Save. It may not be empty, equal the None text or equal the
        /// new-list placeholder, and no other list in the table may already use it. The text box
        /// value is compared before EndCurrentEdit, while the row still holds the old name, so
        /// keeping an unchanged name matches the list's own GUID and passes. DataTable comparisons
        /// ignore case by default, so "Acne" clashes with an existing "acne". It returns false when
        /// no row is current.
        /// </summary>
        private bool ValidateFields()
        {
            bool result = false;
            if ((_bindingManager != null) && (_bindingManager.Count > 0) && (_bindingManager.Position != -1))
            {
                Guid treatmentListGUID;
                string listName;
                DataRow dataRow;
                DataTable dataTable;
                DataRow[] dataRows;
                string filterExpression;

                treatmentListGUID = (Guid)((DataRowView)_bindingManager.Current).Row["TreatmentListGUID"];
                listName = txtTreatmentListName.Text;
                dataRow = null;
                dataTable = _dsTreatmentList.Tables["TreatmentList"];
                dataRows = null;
                // Single quotes are doubled for the filter syntax, so the name O'Brien becomes
                // ListName = 'O''Brien'.
                filterExpression = string.Format(@"ListName = '{0}'", listName.Replace("'", "''"));
                dataRows = dataTable.Select(filterExpression);
                if (dataRows.Length > 0)
                {
                    dataRow = dataRows[0];
                }

                if (listName == "")
                {
                    errorProvider.SetError(txtTreatmentListName, _resNotValidEmptyTreatmentListName);
                    result = false;
                }
                else if (listName == _resNone)
                {
                    errorProvider.SetError(txtTreatmentListName, string.Format(_resNotValidTreatmentListName, listName));
                    result = false;
                }
                else if (listName == _resNew_)
                {
                    errorProvider.SetError(txtTreatmentListName, string.Format(_resNotValidTreatmentListName, listName));
                    result = false;
                }
                else if ((dataRow != null) && ((Guid)dataRow["TreatmentListGUID"] != treatmentListGUID))
                {
                    errorProvider.SetError(txtTreatmentListName, string.Format(_resNotUniqueTreatmentListName, listName));
                    result = false;
                }
                else
                {
                    errorProvider.SetError(txtTreatmentListName, "");
                    result = true;
                }
            }
            else
            {
                result = false;
            }
            return result;
        }
        /// <summary>
        /// Delete is enabled when focus goes to the grid and disabled when it goes to the editing
        /// group, so it acts on a list chosen in the grid.
        /// </summary>
        private void dgvTreatmentLists_Enter(object sender, EventArgs e)
        {
            this.SetDeleteEnabled(true);
        }
        private void grpTreatmentList_Enter(object sender, EventArgs e)
        {
            this.SetDeleteEnabled(false);
        }
        private void cmdSelectAllTreatments_Click(object sender, EventArgs e)
        {
            SelectAllTreatments();
        }

        /// <summary>
        /// Adds every treatment of every category and group to the current list. Each category is
        /// selected with the flag cleared, so its handler fills the group combo. Then each group is
        /// selected the same way, so UpdateSelectedTreatments loads it, and AddAll moves all of
        /// that group's treatments across. Painting is suspended during the loop. The original
        /// category and group indices are restored at the end, through -1, so their handlers reload
        /// the view.
        /// </summary>
        private void SelectAllTreatments()
        {
            Cursor thisCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            var updatingData = _updatingData;

            var cboCategorySelectedIndex = cboCategory.SelectedIndex;
            var cboGroupSelectedIndex = cboGroup.SelectedIndex;

            cboCategory.SuspendPaint();
            cboGroup.SuspendPaint();
            txtGroupName.SuspendPaint();
            ctrlTreatments.SuspendPaint();
            txtTreatmentTextNotSelected.SuspendPaint();
            txtPrintoutTextNotSelected.SuspendPaint();
            txtTreatmentTextSelected.SuspendPaint();
            txtPrintoutTextSelected.SuspendPaint();

            _updatingData = true;
            _selectingAllTreatments = true;

            try
            {
                cboCategory.SelectedIndex = -1;
                int i = 0;

                foreach (CboItemOpus item in cboCategory.Items)
                {
                    // The category item whose ID is 0 is skipped, so its groups get no treatments.
                    if (item.ID != 0)
                    {
                        _updatingData = false;
                        cboCategory.SelectedItem = item;
                        _updatingData = true;
                        cboGroup.SelectedIndex = -1;
                        int j = 0;

                        foreach (DataRowView dataRowView in cboGroup.Items)
                        {
                            int treatmentCodeID = (int)dataRowView["TreatmentCodeID"];
                            var fullName = (string)dataRowView["FullName"];
                            
                            _updatingData = false;                        
                            cboGroup.SelectedItem = dataRowView;
                            _updatingData = true;

                            
                            _updatingData = false;
                            // AddAll raises AddClick for each added row, and the flag is cleared
                            // so SetModified can mark the list as modified.
                            ctrlTreatments.AddAll();
                            _updatingData = true;
                            
                            j++;
                        }
                    }
                    i++;
                    Refresh();
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                cboCategory.ResumePaint();
                cboGroup.ResumePaint();
                ctrlTreatments.ResumePaint();
                txtGroupName.ResumePaint();
                txtTreatmentTextNotSelected.ResumePaint();
                txtPrintoutTextNotSelected.ResumePaint();
                txtTreatmentTextSelected.ResumePaint();
                txtPrintoutTextSelected.ResumePaint();

                _updatingData = false;

                // Setting -1 first makes the restore raise SelectedIndexChanged even when the
                // original index was already selected. With the flag clear, the handlers rebuild
                // the group list and the treatment lists.
                cboCategory.SelectedIndex = -1;
                cboCategory.SelectedIndex = cboCategorySelectedIndex;
                cboGroup.SelectedIndex = -1;
                cboGroup.SelectedIndex = cboGroupSelectedIndex;

                _updatingData = true;

                Cursor.Current = thisCursor;
                _updatingData = updatingData;
                _selectingAllTreatments = false;
            }
        }

        #endregion

        #region Release code

        /// <summary>
        /// Sets all visible texts and caches the message texts that other methods use. The owner
        /// group title uses the AccessibleFor text. Literal "\n" sequences in the delete and save
        /// questions are turned into real line breaks. Failures are only traced, which leaves the
        /// designer texts and empty messages in place.
        /// </summary>
        public override void Translate()
        {
            try
            {
                this.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_Text;

                grpSelection.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_grpSelection_Text;
                rdoAll_Selection.Text = OPUS.UI.General.Properties.Resources.ResText_All;
                grpView.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_grpView_Text;
                rdoAccessibleFor.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_rdoAccessibleFor_Text + "...";
                rdoOwnedBy.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_rdoOwnedBy_Text + "...";

                lblTreatmentLists.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_Text + ":";
                grpTreatmentList.Text = OPUS.UI.General.Properties.Resources.ResText_TreatmentList;
                lblTreatmentListName.Text = OPUS.UI.General.Properties.Resources.ResText_Name + ":";
                grpOwnedBy.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_rdoAccessibleFor_Text;
                rdoAll_OwnedBy.Text = OPUS.UI.General.Properties.Resources.ResText_All;
                grpTreatments.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblTreatments_Text;
                lblGroup.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblGroup_Text + ":";
                lblCategory.Text = OPUS.UI.Main.Properties.Resources.frmRecordTexts_lblCategory_Text + ":";
                lblTreatmentsNotSelected.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblTreatments_Text + ":";
                lblTreatmentsSelected.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblTreatments_Text + ":";
                lblTreatmentTextNotSelected.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblTreatmentText_Text + ":";
                lblTreatmentTextSelected.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblTreatmentText_Text + ":";
                lblPrintoutTextNotSelected.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblPrintoutText_Text + ":";
                lblPrintoutTextSelected.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_lblPrintoutText_Text + ":";

                cmdSelect.Text = OPUS.UI.General.Properties.Resources.ResText_Select;
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;

                colTreatmentListName.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Name;
                colOwnedBy.HeaderText = OPUS.UI.Main.Properties.Resources.frmTreatmentList_grpOwnedBy_Text;

                toolTip.SetToolTip(cmdUndo, OPUS.UI.General.Properties.Resources.cmdUndo_Text);
                toolTip.SetToolTip(cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
                toolTip.SetToolTip(cmdDelete, OPUS.UI.General.Properties.Resources.cmdDelete_Text);
                toolTip.SetToolTip(cmdNew, OPUS.UI.General.Properties.Resources.cmdNew_Text);

                _resNone = OPUS.UI.General.Properties.Resources.ResText_None;
                _resAll = OPUS.UI.General.Properties.Resources.ResText_All;
                _resAll_ = OPUS.UI.General.Properties.Resources.ResText_All_;
                _resNew_ = OPUS.UI.General.Properties.Resources.ResText_New_;
                _resNewFullTreatmentListQuestion = OPUS.UI.Main.Properties.Resources.frmTreatmentList_NewFullTreatmentListQuestion;
                _resDeleteTreatmentList = OPUS.UI.Main.Properties.Resources.frmTreatmentList_DeleteTreatmentList.Replace(@"\n", "\n");
                _resNotValidTreatmentListName = OPUS.UI.Main.Properties.Resources.frmTreatmentList_NotValidTreatmentListName;
                _resNotValidEmptyTreatmentListName = OPUS.UI.Main.Properties.Resources.frmTreatmentList_NotValidEmptyTreatmentListName;
                _resNotUniqueTreatmentListName = OPUS.UI.Main.Properties.Resources.frmTreatmentList_NotUniqueTreatmentListName;
                _resCreateFailed = OPUS.UI.Main.Properties.Resources.frmTreatmentList_CreateFailed;
                _resSaveFailed = OPUS.UI.Main.Properties.Resources.frmTreatmentList_SaveFailed;
                _resDeleteFailed = OPUS.UI.Main.Properties.Resources.frmTreatmentList_DeleteFailed;
                _resUndoFailed = OPUS.UI.Main.Properties.Resources.frmTreatmentList_UndoFailed;
                _resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace(@"\n", "\n");
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion
    }
/** @}*/
}
