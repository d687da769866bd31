/*
 * Shows e-prescription notifications for a chosen business and employee in a read-only grid.
 * Select gets the business's herId from its EmailExtranet value and the employee's inbox login
 * from their EPrescriptionUsername, keeping both in fields so they are only looked up again when
 * the employee or herId changes. GetData then fetches the notifications, adding the administration
 * inbox when its box is checked, and DisplayData fills the grid. The _loading flag stops combo
 * events from reloading while Initialize sets the starting business and employee. Double-clicking
 * a row makes that row's patient the active customer and opens the e-prescription module.
 */
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;

using OPUS.UI.General;


namespace OPUS.UI.Main {
    public partial class frmFMNotifications : frmBase {
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        /// <summary>
        /// Cached inbox login together with the employee id and herId it belongs to; Select
        /// compares against the id and herId to decide whether to look the login up again.
        /// </summary>
        private string _fmInboxUsername;
        private string _fmInboxPassword;
        /// <summary>
        /// Set to -1 when no single ExternalUser matched, which makes Select skip fetching.
        /// </summary>
        private int _fmInboxUserId;
        private string _fmHerId;
        /// <summary>
        /// True only while Initialize runs; GetData and the employee combo handler do nothing while
        /// it is set.
        /// </summary>
        private bool _loading;
        /// <summary>
        /// Last fetched response, read by DisplayData; null until GetData runs with _loading false.
        /// </summary>
        private ReadNotificationResponse _fmNotifications;

        /// <summary>
        /// Initialize runs with _loading set, so setting the combo values does not fetch data; the
        /// grid is then loaded once by the form's own Select below.
        /// </summary>
        public frmFMNotifications() {
            _fmNotifications = null;
            InitializeComponent();
            Translate();
            _loading = true;
            Initialize();
            _loading = false;
            Select();
        }

        #region local functions
        #region form load local functions
        /// <summary>
        /// Replaces the designer texts with resource strings, so designer Text values are only
        /// fallbacks.
        /// </summary>
        private void Translate() {
            Text = OPUS.UI.Main.Properties.Resources.frmFMNotifications_Text;
            grpSelection.Text = OPUS.UI.Main.Properties.Resources.frmFMNotifications_grpSelection_Text;
            lblBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business + ":";
            lblEmployee.Text = OPUS.UI.General.Properties.Resources.ResText_Employee + ":";
            chkAdministrationNotifications.Text = OPUS.UI.Main.Properties.Resources.frmFMNotifications_chkAdministrationNotifications_Text;
            
            colNotHandled.HeaderText = OPUS.UI.Main.Properties.Resources.frmFMNotifications_colNotHandled_Text;
            colNotification.HeaderText = OPUS.UI.Main.Properties.Resources.frmFMNotifications_colNotification_Text;
            colPatient.HeaderText = OPUS.UI.Main.Properties.Resources.frmFMNotifications_colPatient_Text;
            colSsn.HeaderText = OPUS.UI.Main.Properties.Resources.frmFMNotifications_colSsn_Text;
            colSender.HeaderText = OPUS.UI.Main.Properties.Resources.frmFMNotifications_colSender_Text;
            colSent.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_SMSSent;

            cmdSelect.Text = OPUS.UI.General.Properties.Resources.cmdSelect_Text;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
        }

        /// <summary>
        /// The business must be filled and selected first, because FillEmployeeCombo reads
        /// cboBusiness.SelectedValue.
        /// </summary>
        private void Initialize() {
            FillBusinessCombo();
            cboBusiness.SelectedValue = _opusGlobal.ActiveBusiness.ActorID;

            FillEmployeeCombo();
            cboEmployee.SelectedValue = _opusGlobal.ActiveEmployee.ActorID;
        }

        private void FillBusinessCombo() {
            // Clone copies only the Employee table's columns, giving an empty table with the
            // ActorId and DisplayedName columns the combo binds to.
            DataTable _table = _opusGlobal.DSControlFiller.Employee.Clone();
            foreach (DSControlFiller.BusinessRow _Row in _opusGlobal.DSControlFiller.Business) {
                int _businessID = (int)_Row["ActorID"];
                // The check returns the id unchanged when allowed and 0 otherwise, e.g. business 5
                // without access gives 0, which differs from 5, so the row is skipped.
                if (CheckPermissionToChangeBusiness(_businessID) != _businessID)
                    continue;

                DataRow _newRow = _table.NewRow();
                _newRow.BeginEdit();
                _newRow["ActorId"] = _businessID;
                _newRow["DisplayedName"] = _Row["CompanyName"].ToString();
                _newRow.EndEdit();
                _table.Rows.Add(_newRow);
            }

            cboBusiness.DisplayMember = "DisplayedName";
            cboBusiness.ValueMember = "ActorId";
            cboBusiness.DataSource = _table;
        }

        /// <summary>
        /// With global read access to change businesses every id passes; otherwise the active user
        /// needs a BusinessEmployee row for that business.
        /// </summary>
        private int CheckPermissionToChangeBusiness(int businessID) {
            if (OpusGlobal.Instance().Permission.HasAccess(Entity.ALLOW_CHANGE_BETWEEN_BUSINESSES, Permission.Read))
                return businessID;

            int _userID = _opusGlobal.ActiveUser.Employee_ID;
            if (_opusGlobal.DSControlFiller.BusinessEmployee.Select("Employee_ID = " + _userID + " AND Business_ID = " + businessID).Length == 0)
                businessID = 0; //Not block loading through constraint

            return businessID;
        }

        /// <summary>
        /// Needs a selected business; the unboxing cast throws if SelectedValue is null.
        /// </summary>
        private void FillEmployeeCombo() {
            int _businessID = (int)cboBusiness.SelectedValue;
            LoadComboBox.LoadCboEmployee(ref cboEmployee, _businessID, false, false, false, false);
        }
        #endregion form load local functions

        #region common local functions
        /// <summary>
        /// Merges the employee's own inbox with, when checked, the inbox whose login comes from the
        /// ScriptCentral external service, both read with the same herId.
        /// </summary>
        private void GetData() {
            if (!_loading) {
                _fmNotifications = GetNotifications(_fmInboxUsername, _fmInboxPassword, _fmHerId);

                // Fetching notifications from the Admin fm inbox if the chkAdministrationNotifications is checked
                if (chkAdministrationNotifications.Checked)
                {
                    string _username = "";
                    string _password = "";
                    bool _useProxy = false;
                    string _proxyAdress = "";
                    Hashtable _optionsTable = new Hashtable();
                    bool _serviceDefined = false;
                    DataSet m_dsExternalServices = OpusGlobal.Instance().MainWebService.GetExternalServices(ExternalServiceValidFor.Permanent, -1);
                    // The username, password and other ref arguments are filled in by this call;
                    // only the username and password are used below.
                    OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.GetDetailsForExternalService(OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ScriptCentral, ExternalServiceValidFor.Permanent, -1, ref _username, ref _password, ref _useProxy, ref _proxyAdress, ref _optionsTable, ref m_dsExternalServices, ref _serviceDefined);

                    ReadNotificationResponse _administrationFmNotifications = GetNotifications(_username, _password, _fmHerId);

                    if (_administrationFmNotifications.NotificationList.Count > 0)
                    {
                        // Administration notifications are appended after the personal ones, so
                        // after the reversal in DisplayData they appear at the top.
                        _fmNotifications.NotificationList.AddRange(_administrationFmNotifications.NotificationList);
                    }
                }
            }
        }

        private ReadNotificationResponse GetNotifications(string username, string password, string herId)
        {
            OPUS.UI.Main.Helper.EPrescriptionNorwayHelper eprescriptionNorwayHelper = new OPUS.UI.Main.Helper.EPrescriptionNorwayHelper(username, password, herId);
            return eprescriptionNorwayHelper.GetNotifications();
        }

        /// <summary>
        /// Without the administration box checked, notifications whose IsPatientNotification is
        /// false are left out; the Not handled and Sent cells stay empty.
        /// </summary>
        private void DisplayData() {
            bool _displayAdministrationFMInboxNotifications = chkAdministrationNotifications.Checked;
            var _displayRowsList = new System.Collections.Generic.List<string[]>();

            foreach(Notification _notification in _fmNotifications.NotificationList) {
                if (!_displayAdministrationFMInboxNotifications && !_notification.IsPatientNotification)
                    continue;

                string _notHandled = "";
                string _notificationText = _notification.Message;
                string _patientName = GetPatientName(_notification.Patient);
                string _ssn = FormatSsn(_notification.Patient);
                string _sender = _notification.Sender;
                string _sent = "";
                // Kept in the hidden colCustomerNumber column for the double-click handler.
                string _customerNumber = _notification.Patient.ActorId;

                string[] _displayRow = { _notHandled, _notificationText, _patientName, _ssn, _sender, _sent, _customerNumber };
                _displayRowsList.Add(_displayRow);
            }

            // Added in reverse, so the last notification in the list shows as the first grid row.
            for(int i = _displayRowsList.Count - 1; i >= 0; i--)
                dgvNotifications.Rows.Add(_displayRowsList[i]);
        }

        private string GetPatientName(EPrescriptionPatient patient) {
            // Trim removes the separator when one part is empty, e.g. "" and "Hansen" give
            // "Hansen".
            return (patient.FirstName + " " + patient.LastName).Trim();
        }

        private string FormatSsn(EPrescriptionPatient patient) {
            if (patient.Ssn == null)
                return "";

            string _ssn = patient.Ssn.ToString();
            // A hyphen goes after the sixth character, e.g. "12345678901" becomes "123456-78901";
            // six characters or fewer are returned unchanged.
            if (_ssn.Length > 6)
                _ssn = _ssn.Insert(6, "-");
            return _ssn;
        }

        private void Select() {
            // Cleared first so old rows disappear even when no employee is selected or no login is
            // found.
            dgvNotifications.Rows.Clear();

            if (cboEmployee.SelectedValue == null)
                return;

            Cursor _currentCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            // FM herId
            DataSet _businessDataSet = _opusGlobal.MainWebService.GetBusinessByID((int)cboBusiness.SelectedValue);
            // The herId is taken from the first Business row's EmailExtranet value.
            string _herId = _businessDataSet.Tables["Business"].Rows[0]["EmailExtranet"].ToString();

            // FM username/password(inbox login)
            int _userId = (int)cboEmployee.SelectedValue;
            // The web service is asked only when the employee or herId differs from the cached
            // ones.
            if (_fmInboxUserId != _userId || _fmHerId != _herId) {
                DataSet _employeeDataSet = _opusGlobal.MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.EmployeeFMUserName, _userId);
                string _userName = _employeeDataSet.Tables[0].Rows[0]["EPrescriptionUsername"].ToString();
                DataSet _userDataSet = _opusGlobal.MainWebService.GetUserByName(_userName, "");
                if (_userDataSet.Tables["ExternalUser"].Rows.Count == 1) {
                    _fmInboxUsername = _userDataSet.Tables["ExternalUser"].Rows[0]["Username"].ToString();
                    _fmInboxPassword = _userDataSet.Tables["ExternalUser"].Rows[0]["Password"].ToString();
                    _fmInboxUserId = _userId;
                    _fmHerId = _herId;
                }
                else {
                    // After a failed lookup the id stays -1, so the next Select for any employee
                    // looks it up again.
                    _fmInboxUserId = -1;
                }
            }

            if (_fmInboxUserId != -1) {
                GetData();
                DisplayData();
            }

            Cursor.Current = _currentCursor;
        }
        #endregion common local functions
        #endregion local functions

        /// <summary>
        /// Refills the employee list for the new business; this handler does not check _loading.
        /// </summary>
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            FillEmployeeCombo();
        }

        private void dgvNotifications_DoubleClick(object sender, EventArgs e)
        {
            if(dgvNotifications.SelectedRows.Count == 0)
                return;

            // Null when the row has no customer number, in which case nothing happens.
            object _customerNumberCell = dgvNotifications.SelectedRows[0].Cells["colCustomerNumber"].Value;
            if(_customerNumberCell == null)
                return;

            int _customerNumber = int.Parse(_customerNumberCell.ToString());
            // The e-prescription module opens only when the active customer was changed.
            if (_opusGlobal.ChangeActiveCustomer(sender, _customerNumber, true, false, false)) {
                _opusGlobal.OpenEPrescriptionNorway(sender, new EventArgs());
            }
        }

        private void cmdClose_Click(object sender, EventArgs e) {
            Close();
        }

        private void cmdSelect_Click(object sender, EventArgs e) {
            Select();
        }

        private void cboEmployee_SelectedIndexChanged(object sender, EventArgs e) {
            // Ignores the changes made while Initialize fills and selects the combos.
            if (_loading == false) {
                Select();
            }
        }
    }
}
