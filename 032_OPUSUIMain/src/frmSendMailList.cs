/*
 * Lists e-mails stored on the server and lets the user filter, inspect, reopen and delete them. At
 * load the combos are filled and each is set to its All entry; the Select button (SelectEmail)
 * turns the combo and date picker values into filter arguments for GetEmailListSent, keeps the
 * returned DataSet in _dsEmailSent, and FillEmailList copies its EmailHistory table into a
 * grid-shaped DataTable. Lookups by e-mail ID (GetDataRow, GetPatientID, GetSubjectAndMessage)
 * read that DataSet, while lookups by row read the hidden colID cell. The context menu records the
 * row it opened on in _lastContextMenuRowIndex for its click handlers. Deletion asks for
 * confirmation and a day-dependent code, calls the server, writes an audit entry and reloads the
 * list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Text;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using System.Data;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.UI.Main
{
    public partial class frmSendMailList : frmBase
    {
        #region Private Variables
        /// <summary>
        /// Shared singleton used here for the web service, the active customer, business and
        /// employee, setting-driven customer changes and audit records.
        /// </summary>
        OpusGlobal _opusGlobal = OpusGlobal.Instance();
        /// <summary>
        /// Last result of GetEmailListSent. It is null until the first search and is replaced by
        /// every SelectEmail call, including the reload after each deletion.
        /// </summary>
        DataSet _dsEmailSent = null;
        /// <summary>
        /// True while combos are refilled in code, so their SelectedIndexChanged handlers skip
        /// focus moves and employee reloads. Each Fill method saves the value, sets it and restores
        /// the saved value in finally.
        /// </summary>
        bool _updatingData = false;
        /// <summary>
        /// Grid row on which the context menu last opened, or -1 for the header or a row whose ID
        /// could not be read. All three menu handlers act on this row and do nothing while it is
        /// -1.
        /// </summary>
        int _lastContextMenuRowIndex = -1;
        #endregion

        #region Public Variables
        /// <summary>
        /// Read only in FormClosed, where it is handed to the global minimize call, so the caller
        /// must set it before the form closes.
        /// </summary>
        public bool IsStartedFromElderix;
        #endregion

        #region Resources
        /// <summary>
        /// These five message texts stay empty until Translate loads them. This one is a format
        /// whose placeholder Delete fills with a message excerpt or with "...".
        /// </summary>
        string _resDeleteEmail = "";
        /// <summary>
        /// Format whose placeholder receives the number of selected rows in the multi-delete
        /// confirmation.
        /// </summary>
        string _resDeleteMultipleEmails = "";
        string _resSaveFailed = "";
        /// <summary>
        /// Shown when a deletion throws or the e-mail row cannot be found in the DataSet.
        /// </summary>
        string _resDeleteFailed = "";
        /// <summary>
        /// Shown when Undo itself fails.
        /// </summary>
        string _resUndoFailed = "";
        #endregion

        #region Constructor
        public frmSendMailList()
        {
            InitializeComponent();
            // Runs after InitializeComponent, so the localized texts replace the fixed texts the
            // designer sets.
            Translate();
        }
        #endregion

        #region Event handling

        /// <summary>
        /// Fills the filter combos and prepares the grid. The list stays empty until the user
        /// presses Select.
        /// </summary>
        private void frmSendMailList_Load(object sender, EventArgs e)
        {
            // The previous cursor is saved so that the finally block restores it even when
            // Initialize throws.
            Cursor currentCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                Initialize();

                // Focus is set to successive control to ensure that a red, not-valid color is removed on start.
                cmdSelect.Select();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = currentCursor;
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            // The form closes with OK both for a click and for Esc, because CancelButton routes
            // Esc through this handler, which overrides the Cancel result set on the button.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        private void cmdSelect_Click(object sender, EventArgs e)
        {
            SelectEmail();
        }

        /// <summary>
        /// Moves focus to Select after the user picks a recipient. Changes made in code during a
        /// fill are ignored because _updatingData is then true.
        /// </summary>
        private void cboRecipient_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_updatingData == false)
                cmdSelect.Focus();
        }

        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_updatingData == false)
            {
                // The employee list depends on the selected business, so it is reloaded before
                // focus moves.
                FillEmployeeCombo();
                cmdSelect.Focus();
            }
        }

        private void cboEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_updatingData == false)
                cmdSelect.Focus();
        }

        private void chkCreated_CheckedChanged(object sender, EventArgs e)
        {
            // The date pickers follow their check box. chkCreated starts checked in the designer,
            // so the created-date range is active on the first search.
            dtmFrom_Created.Enabled = chkCreated.Checked;
            dtmTo_Created.Enabled = chkCreated.Checked;
        }

        private void chkSent_CheckedChanged(object sender, EventArgs e)
        {
            // When unchecked, SelectEmail sends MinValue and MaxValue for the sent range instead
            // of the picker values.
            dtmFrom_Scheduled.Enabled = chkSent.Checked;
            dtmTo_Scheduled.Enabled = chkSent.Checked;
        }

        private void dgvEmailList_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Both CellClick and SelectionChanged refresh the Delete button so that it tracks the
            // current selection.
            SetDeleteEnabled();
        }

        private void dgvEmailList_SelectionChanged(object sender, EventArgs e)
        {
            SetDeleteEnabled();
        }

        private void dgvEmailList_RowContextMenuStripNeeded(object sender, DataGridViewRowContextMenuStripNeededEventArgs e)
        {
            try
            {
                // RowIndex -1 is the column header row. No menu is assigned there, and the stored
                // row is cleared.
                if (e.RowIndex != -1)
                {
                    int emailID = GetEmailID(e.RowIndex);
                    // GetEmailID returns -1 when the ID cell cannot be read, and such rows get no
                    // menu.
                    if (emailID != -1)
                    {
                        e.ContextMenuStrip = cmsEmailList;

                        // Select patient and Open email need a linked patient. GetPatientID treats
                        // a missing or 0 Customer_ID as none, so both items stay disabled for such
                        // rows while Delete stays available.
                        bool enabled = GetPatientID(emailID) != null;
                        mnuSelectPatient.Enabled = enabled;
                        mnuOpenEmail.Enabled = enabled;
                        mnuDeleteEmail.Enabled = true;

                        // Saved because the menu Click handlers receive no row information.
                        _lastContextMenuRowIndex = e.RowIndex;
                    }
                    else
                    {
                        _lastContextMenuRowIndex = -1;
                    }
                }
                else
                {
                    _lastContextMenuRowIndex = -1;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuSelectPatient_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int emailID = GetEmailID(_lastContextMenuRowIndex);

                // The value is null for rows without a patient, and SelectPatient ignores both
                // null and 0.
                int? patientID = GetPatientID(emailID);

                SelectPatient(patientID);
            }
        }

        private void mnuOpenEmail_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int emailID = GetEmailID(_lastContextMenuRowIndex);

                int? patientID = GetPatientID(emailID);
                // frmSendMail needs patient data, so rows without a patient are skipped.
                if (patientID == null)
                    return;

                // Protected addresses require a successful password login first. A failed or
                // cancelled login ends here without opening anything.
                if (!AddressProtectionLogin(emailID))
                    return;

                // The unmasked subject and message come from the DataSet, not from the grid cells,
                // which hold the protection-filtered texts.
                var subjectAndMessage = GetSubjectAndMessage(emailID);

                // Patient data is fetched with the limited selection and passed by ref to the new
                // form, together with the attachment file names stored for this e-mail.
                var dsPatientDynamic = _opusGlobal.MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.PatientLimited, patientID.Value);

                var attachmentFilenames = _opusGlobal.MainWebService.GetFileNameOfEmailAttachments(emailID);

                var frmSendMail = new frmSendMail(ref dsPatientDynamic, "Patient", "Email", subjectAndMessage.Item1, subjectAndMessage.Item2, attachmentFilenames);
                // The form is shown modally, and the list is not reloaded afterwards.
                frmSendMail.ShowDialog();
            }
        }

        /// <summary>
        /// Returns (subject, message) read from the stored row, with NullToString applied to
        /// database nulls. When the row is missing or reading fails, both parts stay empty strings
        /// and the error goes through HandleError.
        /// </summary>
        private Tuple<string, string> GetSubjectAndMessage(int emailId)
        {
            string subject = "";
            string message = "";
            try
            {
                DataRow dr = GetDataRow(emailId);
                if (dr != null)
                {
                    subject = OpusConvertDBNull.NullToString(dr["Subject"]);
                    message = OpusConvertDBNull.NullToString(dr["Message"]);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            return new Tuple<string, string>(subject, message);
        }

        private void mnuDeleteEmail_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int emailID = GetEmailID(_lastContextMenuRowIndex);

                // A deletion from the menu always uses the confirming path, which shows the
                // question and then asks for the day code.
                Delete(emailID, true);
            }
        }
        #endregion

        #region Initialization
        /// <summary>
        /// Order matters: the business combo must be filled before the employee combo, because
        /// FillEmployeeCombo reads cboBusiness.SelectedValue with a direct int cast. Any exception
        /// is reported through HandleError, and the later steps are skipped.
        /// </summary>
        private void Initialize()
        {
            try
            {
                FillRecipientCombo();
                FillBusinessCombo();
                FillEmployeeCombo();
                FillEmailTypeCombo();
                FillEmailStatusCombo();

                // The ID columns stay in the grid because GetEmailID reads colID, but the user
                // does not see them.
                colID.Visible = false;
                colBusinessID.Visible = false;
                colPatientID.Visible = false;

                // The grid has no rows yet, so the Delete button starts disabled.
                SetDeleteEnabled();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Selects the first entry, which is the All item in every list built in this form. Going
        /// through -1 first makes the step to 0 a real change even when 0 was already selected. The
        /// flag is cleared for that step, so the combo's handler runs fully; for cboBusiness this
        /// reloads the employees. The flag is then set, and the calling Fill method restores its
        /// saved value in finally.
        /// </summary>
        private void SelectAllInCombo(OpusComboBox cbo)
        {
            if (cbo.Items.Count != 0)
            {
                cbo.SelectedIndex = -1;
                _updatingData = false;
                cbo.SelectedIndex = 0;
                _updatingData = true;
            }
            else
            {
                // For an empty list the selection is only cleared, because there is nothing to
                // select.
                if (cbo.SelectedIndex != -1)
                    cbo.SelectedIndex = -1;
            }
        }

        // RecepientCombo - AllRecepients = 0, Patient = 1, Business = 2, Employee = 3
        private void FillRecipientCombo()
        {
            // The flag is saved and later restored, so nested fills (a business change refilling
            // employees) leave it as the caller had it.
            bool tmpUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                LoadCboRecipient(ref cboRecipient);
                SelectAllInCombo(cboRecipient);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpUpdatingData;
            }
        }
        /// <summary>
        /// Builds the recipient list from the SMS_Patient enum. SelectEmail later casts the
        /// selected value to Email_Patient, so the numbers of both enums must match.
        /// </summary>
        private void LoadCboRecipient(ref OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<CboItemOpus> CboItemOpusList = new List<CboItemOpus>();

            foreach (int _int in System.Enum.GetValues(typeof(SMS_Patient)))
            {
                string _text = "";

                string _name = System.Enum.GetName(typeof(SMS_Patient), _int);

                // Value 0 is shown with the shared All text, so it is the first entry and the
                // no-filter choice.
                if (_int == 0) 
                {
                    _text = General.Properties.Resources.ResText_All_;
                }
                else
                {
                    // For example, a value named Business looks up
                    // frmSMSListSent_Recipient_Business. When no such resource exists, the enum
                    // name itself is shown.
                    string _resKey = "frmSMSListSent_Recipient_" + _name;
                    string _res = OPUS.UI.Main.Properties.Resources.ResourceManager.GetString(_resKey);
                    if (_res != null)
                    {
                        _text = _res;
                    }
                    else
                    {
                        _text = _name;
                    }
                }

                CboItemOpus _CboItemOpus = new CboItemOpus(_int, _text);
                CboItemOpusList.Add(_CboItemOpus);
            }

            // The combo is bound to CboItemOpus objects, so SelectedValue later returns the boxed
            // int ID.
            cbo.DataSource = CboItemOpusList;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        // BusinessCombo - All = 0 (HistoryView), Active = 1, Inactive = 2, Unlisted = 4
        private void FillBusinessCombo()
        {
            bool tmpUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                // SelectAllInCombo then picks index 0 with the flag cleared, so
                // cboBusiness_SelectedIndexChanged runs and refills the employee combo.
                LoadComboBox.LoadCboBusiness(ref cboBusiness, true, false, false);
                SelectAllInCombo(cboBusiness);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpUpdatingData;
            }
        }

        // EmployeeCombo - 0 = All
        private void FillEmployeeCombo()
        {
            bool tmpUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                // A null SelectedValue makes this cast throw, and the error is reported through
                // HandleError. This is why Initialize fills the business combo first.
                int businessID = (int)cboBusiness.SelectedValue;
                if (businessID == 0)
                    businessID = 0;
                // Employees are loaded for the chosen business, and 0 is passed when the All
                // business is selected.
                LoadComboBox.LoadCboEmployee(ref cboEmployee, businessID, true, false, false, false);
                SelectAllInCombo(cboEmployee);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpUpdatingData;
            }
        }

        //EmailType - AllEmailTypes = -1, General = 0, Recall = 1, Test = 2
        private void FillEmailTypeCombo()
        {
            bool tmpUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                LoadCboEmailType(ref cboType);
                SelectAllInCombo(cboType);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpUpdatingData;
            }
        }

        /// <summary>
        /// Builds labels of the form "short - long": for General this is GetShortTypeText(General),
        /// then " - ", then GetTypeText(General), while All gets only the All text. Any value other
        /// than All, General and Recall is labelled with the Test texts.
        /// </summary>
        private string GetEmailTypeText(Email_Type emailType)
        {
            if (emailType == Email_Type.All)
            {
                return General.Properties.Resources.ResText_All_;
            }
            else if (emailType == Email_Type.General)
            {
                return string.Format("{0} - {1}", GetShortTypeText(emailType), GetTypeText(emailType));
            }
            else if (emailType == Email_Type.Recall)
            {
                return string.Format("{0} - {1}", GetShortTypeText(emailType), GetTypeText(emailType));
            }
            else
            {
                return string.Format("{0} - {1}", GetShortTypeText(Email_Type.Test), GetTypeText(Email_Type.Test));
            }
        }

        /// <summary>
        /// This short code is used both in the type combo labels and in the grid's Type column. All
        /// maps to "-", which FillEmailList also shows for rows whose Type is null. An unlisted
        /// value gives the first character of its ToString.
        /// </summary>
        private string GetShortTypeText(Email_Type emailType)
        {
            switch (emailType)
            {
                case Email_Type.All:
                    return "-";
                case Email_Type.General:
                    return OPUS.General.Functions.GetLeftText(Main.Properties.Resources.ResText_SMSType_General);
                case Email_Type.Recall:
                    return OPUS.General.Functions.GetLeftText(Main.Properties.Resources.ResText_SMSType_Recall);
                case Email_Type.Test:
                    return OPUS.General.Functions.GetLeftText(Main.Properties.Resources.ResText_EmailType_Test);
                default:
                    return emailType.ToString().Substring(0, 1);
            }
        }

        /// <summary>
        /// Provides the long part of the combo label. Unlisted values fall back to the enum's
        /// ToString.
        /// </summary>
        private string GetTypeText(Email_Type emailType)
        {
            switch (emailType)
            {
                case Email_Type.All:
                    return General.Properties.Resources.ResText_All_;
                case Email_Type.General:
                    return OPUS.General.Functions.GetRightText(Main.Properties.Resources.ResText_SMSType_General);
                case Email_Type.Recall:
                    return OPUS.General.Functions.GetRightText(Main.Properties.Resources.ResText_SMSType_Recall);
                case Email_Type.Test:
                    return OPUS.General.Functions.GetRightText(Main.Properties.Resources.ResText_EmailType_Test);
                default:
                    return emailType.ToString();
            }
        }

        /// <summary>
        /// Uses the fixed order All, General, Recall, Test. All is first, so index 0, chosen by
        /// SelectAllInCombo, means no type filter.
        /// </summary>
        private void LoadCboEmailType(ref OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<CboItemOpus> CboItemOpusList = new List<CboItemOpus>();

            // All
            CboItemOpus _CboItemOpus = new CboItemOpus((int)Email_Type.All, GetEmailTypeText(Email_Type.All));
            CboItemOpusList.Add(_CboItemOpus);

            // General
            _CboItemOpus = new CboItemOpus((int)Email_Type.General, GetEmailTypeText(Email_Type.General));
            CboItemOpusList.Add(_CboItemOpus);

            // Recall
            _CboItemOpus = new CboItemOpus((int)Email_Type.Recall, GetEmailTypeText(Email_Type.Recall));
            CboItemOpusList.Add(_CboItemOpus);

            // Test
            _CboItemOpus = new CboItemOpus((int)Email_Type.Test, GetEmailTypeText(Email_Type.Test));
            CboItemOpusList.Add(_CboItemOpus);

            cbo.DataSource = CboItemOpusList;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        //EmailStatus: AllEmailStatuses = -1, NotSent = 0, Created = 1, Scheduled = 2, 
        //             Failed = 3, Retrying = 4, Sending = 5
        private void FillEmailStatusCombo()
        {
            bool tmpUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                LoadCboEmailStatus(ref cboStatus);
                SelectAllInCombo(cboStatus);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                _updatingData = tmpUpdatingData;
            }
        }

        /// <summary>
        /// Each e-mail status is labelled with the texts of the SMS status of the same name from
        /// the SMS helpers. Values not matched by an earlier branch use the Sent texts.
        /// </summary>
        private string GetEmailStatusText(Email_Status emailStatus)
        {
            if (emailStatus == Email_Status.All)
            {
                return General.Properties.Resources.ResText_All_;
            }
            else if (emailStatus == Email_Status.NotSent)
            {
                return string.Format("{0} - {1}", GetShortEmailStatusText(emailStatus), SMS.GetStatusText(SMS_Status.NotSent));
            }
            else if (emailStatus == Email_Status.Scheduled)
            {
                return string.Format("{0} - {1}", GetShortEmailStatusText(emailStatus), SMS.GetStatusText(SMS_Status.Scheduled));
            }
            else if (emailStatus == Email_Status.Failed)
            {
                return string.Format("{0} - {1}", GetShortEmailStatusText(emailStatus), SMS.GetStatusText(SMS_Status.Failed));
            }
            else if (emailStatus == Email_Status.Retrying)
            {
                return string.Format("{0} - {1}", GetShortEmailStatusText(emailStatus), SMS.GetStatusText(SMS_Status.Retrying));
            }
            else if (emailStatus == Email_Status.Sending)
            {
                return string.Format("{0} - {1}", GetShortEmailStatusText(emailStatus), SMS.GetStatusText(SMS_Status.Sending));
            }
            else
            {
                return string.Format("{0} - {1}", GetShortEmailStatusText(emailStatus), SMS.GetStatusText(SMS_Status.Sent));
            }
        }

        /// <summary>
        /// Produces the short code for the status combo and for the grid's Status column. All maps
        /// to "-", and unmatched values take the Sent short text.
        /// </summary>
        private string GetShortEmailStatusText(Email_Status emailStatus)
        {
            switch (emailStatus)
            {
                case Email_Status.All:
                    return "-";
                case Email_Status.NotSent:
                    return SMS.GetShortStatusText(SMS_Status.NotSent);
                case Email_Status.Scheduled:
                    return SMS.GetShortStatusText(SMS_Status.Scheduled);
                case Email_Status.Failed:
                    return SMS.GetShortStatusText(SMS_Status.Failed);
                case Email_Status.Retrying:
                    return SMS.GetShortStatusText(SMS_Status.Retrying);
                case Email_Status.Sending:
                    return SMS.GetShortStatusText(SMS_Status.Sending);
                default:
                    return SMS.GetShortStatusText(SMS_Status.Sent);
            }
        }

        /// <summary>
        /// All comes first, so index 0 means no status filter. The list has seven entries and
        /// contains no Sent entry.
        /// </summary>
        private void LoadCboEmailStatus(ref OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<CboItemOpus> CboItemOpusList = new List<CboItemOpus>();

            // All
            CboItemOpus _CboItemOpus = new CboItemOpus((int)Email_Status.All, GetEmailStatusText(Email_Status.All));
            CboItemOpusList.Add(_CboItemOpus);

            // NotSent
            _CboItemOpus = new CboItemOpus((int)Email_Status.NotSent, GetEmailStatusText(Email_Status.NotSent));
            CboItemOpusList.Add(_CboItemOpus);

            // Created
            _CboItemOpus = new CboItemOpus((int)Email_Status.Created, GetEmailStatusText(Email_Status.Created));
            CboItemOpusList.Add(_CboItemOpus);

            // Scheduled
            _CboItemOpus = new CboItemOpus((int)Email_Status.Scheduled, GetEmailStatusText(Email_Status.Scheduled));
            CboItemOpusList.Add(_CboItemOpus);

            // Failed
            _CboItemOpus = new CboItemOpus((int)Email_Status.Failed, GetEmailStatusText(Email_Status.Failed));
            CboItemOpusList.Add(_CboItemOpus);

            // Retrying
            _CboItemOpus = new CboItemOpus((int)Email_Status.Retrying, GetEmailStatusText(Email_Status.Retrying));
            CboItemOpusList.Add(_CboItemOpus);

            // Sending
            _CboItemOpus = new CboItemOpus((int)Email_Status.Sending, GetEmailStatusText(Email_Status.Sending));
            CboItemOpusList.Add(_CboItemOpus);

            cbo.DataSource = CboItemOpusList;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        /// <summary>
        /// Replaces the designer texts with resource strings and loads the message formats used by
        /// Delete. Because the catch is empty, a failing lookup silently stops the remaining
        /// assignments, leaving later labels at their designer text and the message fields empty.
        /// </summary>
        public override void Translate()
        {
            try
            {
                // frmSendMailList
                this.Text = OPUS.UI.Main.Properties.Resources.frmSendMailList_Text;
                grpSelection.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_grpSelection_Text;
                lblRecipient.Text = OPUS.UI.General.Properties.Resources.ResText_Recipient + ":";
                lblBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business + ":";
                lblEmployee.Text = OPUS.UI.General.Properties.Resources.ResText_Employee + ":";
                lblType.Text = OPUS.UI.General.Properties.Resources.ResText_Type + ":";
                lblStatus.Text = OPUS.UI.General.Properties.Resources.ResText_Status + ":";
                lblFrom.Text = OPUS.UI.Main.Properties.Resources.frmSMSListSent_lblFrom_Text + ":";
                lblTo.Text = OPUS.UI.Main.Properties.Resources.frmSMSListSent_lblTo_Text + ":";
                chkCreated.Text = OPUS.UI.Main.Properties.Resources.ResText_SMSCreated;
                // The check box shows only the text returned by GetLeftText for the Sent resource.
                // Column colSent uses the same call for its header and GetRightText for its
                // tooltip.
                chkSent.Text = OPUS.General.Functions.GetLeftText(OPUS.UI.Main.Properties.Resources.ResText_SMSSent);
                lblNumberOf.Text = OPUS.UI.Main.Properties.Resources.frmSMSListSent_lblNumberOf_Text + ":";
                // toolTip
                toolTip.SetToolTip(cmdDelete, OPUS.UI.General.Properties.Resources.cmdDelete_Text);
                // cmdSelect, cmdClose
                cmdSelect.Text = OPUS.UI.General.Properties.Resources.cmdSelect_Text;
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
                _resDeleteEmail = OPUS.UI.Main.Properties.Resources.frmSendMailList_DeleteEmail;
                _resDeleteMultipleEmails = OPUS.UI.Main.Properties.Resources.frmSendMailList_DeleteMultipleEmails;
                _resSaveFailed = OPUS.UI.General.Properties.Resources.ResText_SaveFailed;
                _resDeleteFailed = OPUS.UI.General.Properties.Resources.ResText_DeleteFailed;
                _resUndoFailed = OPUS.UI.General.Properties.Resources.ResText_UndoFailed;

                colEmployeeNo.HeaderText = OPUS.UI.General.Properties.Resources.ResText_EmployeeShort;
                colEmployeeNo.ToolTipText = OPUS.UI.General.Properties.Resources.ResText_EmployeeNo;
                colPatientNo.HeaderText = OPUS.UI.General.Properties.Resources.ResText_PatientNo;
                colPatientNo.ToolTipText = OPUS.UI.General.Properties.Resources.ResText_PatientNumber;
                colLastName.HeaderText = OPUS.UI.General.Properties.Resources.ResText_LastName;
                colFirstName.HeaderText = OPUS.UI.General.Properties.Resources.ResText_FirstName;
                colAppointment.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_Appointment;
                colType.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Type;
                colStatus.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Status;
                colCreated.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_SMSCreated;
                colSent.HeaderText = OPUS.General.Functions.GetLeftText(OPUS.UI.Main.Properties.Resources.ResText_SMSSent);
                colSent.ToolTipText = OPUS.General.Functions.GetRightText(OPUS.UI.Main.Properties.Resources.ResText_SMSSent);
                colSent.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_SMSSent;
                colMessage.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_Message;
                colAttachments.HeaderText = OPUS.UI.Main.Properties.Resources.frmSendMailList_Attachments_Text;

                // Email columns
                colSubject.HeaderText      = OPUS.UI.Main.Properties.Resources.frmSendMailList_Subject_Text;
                colReceiver.HeaderText     = OPUS.UI.Main.Properties.Resources.frmSendMailList_Receiver_Text;

                // cmsEmailList
                mnuSelectPatient.Text = OPUS.UI.Main.Properties.Resources.frmSMSListSent_mnuSelectPatient_Text;
                mnuOpenEmail.Text = OPUS.UI.Main.Properties.Resources.frmSendMailList_mnuOpenEmail_Text;
                mnuDeleteEmail.Text = OPUS.UI.Main.Properties.Resources.frmSendMailList_mnuDeleteEmail_Text;
            }
            catch
            {
            }
        }
        #endregion

        #region Select via combos
        /// <summary>
        /// Reads every filter control, calls the server once and shows the result. Any exception is
        /// reported, and the previous grid content stays unchanged.
        /// </summary>
        private void SelectEmail()
        {
            Cursor currentCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // These defaults mean no filter: null IDs, type and status, and MinValue to
                // MaxValue for both date ranges.
                Email_Patient recipient = Email_Patient.All;
                int? patientID = null;
                int? businessID = null;
                int? employeeID = null;
                Email_Type? emailType = null;
                Email_Status? emailStatus = null;
                DateTime dateFromCreate = DateTime.MinValue;
                DateTime dateToCreate = DateTime.MaxValue;
                DateTime dateFromSched = DateTime.MinValue;
                DateTime dateToSched = DateTime.MaxValue;

                // The recipient decides what is sent as patientID: null for All, the active
                // customer's ID for Patient, and otherwise a negated enum value.
                recipient = (Email_Patient)cboRecipient.SelectedValue;
                switch (recipient)
                {
                    case Email_Patient.All:
                        patientID = null;
                        break;
                    case Email_Patient.Patient:
                        int patID = _opusGlobal.ActiveCustomer.ActorID;
                        // An ActorID of 0 means there is no active customer, so the negated enum
                        // value is sent instead. For an int-based enum GetHashCode returns the
                        // numeric value, so a recipient value of 1 is sent as -1.
                        if (patID != 0)
                            patientID = patID;
                        else
                            patientID = -recipient.GetHashCode();
                        break;
                    case Email_Patient.Business:
                        patientID = -recipient.GetHashCode();
                        break;
                    case Email_Patient.Employee:
                        patientID = -recipient.GetHashCode();
                        break;
                }
                // 0 is the All entry of the business and employee combos and becomes null, which
                // means no filter.
                businessID = (int?)cboBusiness.SelectedValue;
                if (businessID == 0)
                    businessID = null;
                employeeID = (int?)cboEmployee.SelectedValue;
                if (employeeID == 0)
                    employeeID = null;
                emailType = (Email_Type)cboType.SelectedValue;
                if (emailType == Email_Type.All)
                    emailType = null;
                // The boxed int is unboxed first and then converted to the enum.
                emailStatus = (Email_Status)(int)cboStatus.SelectedValue;
                if (emailStatus == Email_Status.All)
                    emailStatus = null;
                if (chkCreated.Checked)
                {
                    dateFromCreate = dtmFrom_Created.Value.Date;
                    // The end is midnight of the day after the To date, so the whole To day is
                    // covered. For example, From day 3 and To day 5 give day 3 00:00 to day 6
                    // 00:00, with any time part dropped by Date.
                    dateToCreate = dtmTo_Created.Value.Date.AddDays(1);
                }
                if (chkSent.Checked)
                {
                    // The Sent pickers feed the scheduled-date parameters of the server call.
                    dateFromSched = dtmFrom_Scheduled.Value.Date;
                    dateToSched = dtmTo_Scheduled.Value.Date.AddDays(1);
                }

                // The result replaces _dsEmailSent, so any rows marked deleted in the previous
                // DataSet are dropped with it.
                _dsEmailSent = _opusGlobal.MainWebService.GetEmailListSent(businessID, employeeID, 
                    patientID, (int?)emailType, (short?)emailStatus, dateFromCreate, dateToCreate, dateFromSched, 
                    dateToSched);

                FillEmailList();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = currentCursor;
            }

        }
        /// <summary>
        /// Shows the stored EmailHistory rows and sets the row count. A missing DataSet or table
        /// leaves an empty grid; an exception clears the count box instead.
        /// </summary>
        private void FillEmailList()
        {
            try
            {
                if (_dsEmailSent != null)
                {
                    DataTable dtEmailHistory = _dsEmailSent.Tables["EmailHistory"];
                    if (dtEmailHistory != null)
                    {
                        // The grid is unbound before its rows are cleared, because Rows.Clear is
                        // not allowed while it is data-bound.
                        dgvEmailList.DataSource = null;
                        dgvEmailList.Rows.Clear();
                        dgvEmailList.AutoGenerateColumns = false;

                        // Creates one object column per grid column, named after it, and sets
                        // DataPropertyName to match, so each grid column binds to its same-named
                        // column. The values in dt.Rows.Add below are positional and must follow
                        // the grid's column order.
                        DataTable dt = new DataTable("DataGridViewRow");
                        foreach (DataGridViewColumn col in dgvEmailList.Columns)
                        {
                            dt.Columns.Add(col.Name, typeof(Object));
                            col.DataPropertyName = col.Name;
                            col.ValueType = typeof(object);
                        }

                        foreach (DataRow dr in dtEmailHistory.Rows)
                        {
                            // ID, Status and AttachmentCount are cast without a null check, so
                            // these columns must never be null. The other columns map database
                            // nulls to null or to empty strings.
                            int emailID = (int)dr["ID"];
                            int? businessId = dr["Business_ID"] == DBNull.Value ? null : (int?)dr["Business_ID"];
                            int? patientId = dr["Customer_ID"] == DBNull.Value ? null : (int?)dr["Customer_ID"];
                            int? employeeNo = dr["EmployeeNo"] == DBNull.Value ? null : (int?)dr["EmployeeNo"];
                            string receiverTo = dr["ReceiverTo"] != DBNull.Value ? (string)dr["ReceiverTo"] : null;
                            string receiverCc = dr["ReceiverCc"] != DBNull.Value ? (string)dr["ReceiverCc"] : null;
                            string receiverBcc = dr["ReceiverBcc"] != DBNull.Value ? (string)dr["ReceiverBcc"] : null;
                            // Cc and Bcc are appended in brackets only when present. For example,
                            // To A with Cc B gives "A (Cc: B)", and with Bcc C added it gives "A
                            // (Cc: B | Bcc: C)".
                            string receiver = receiverTo;
                            if (!String.IsNullOrWhiteSpace(receiverCc) || !String.IsNullOrWhiteSpace(receiverBcc))
                            {
                                string sep = "";
                                receiver += " (";
                                if (!String.IsNullOrWhiteSpace(receiverCc))
                                {
                                    receiver += "Cc: " + receiverCc;
                                    sep = " | ";
                                }
                                if (!String.IsNullOrWhiteSpace(receiverBcc))
                                {
                                    receiver += sep + "Bcc: " + receiverBcc;
                                }
                                receiver += ")";
                            }
                            int? patientNo = dr["CustomerNo"] == DBNull.Value ? null : (int?)dr["CustomerNo"];
                            string lastName = dr["LastName"] != DBNull.Value ? (string)dr["LastName"] : "";
                            string firstName = dr["FirstName"] != DBNull.Value ? (string)dr["FirstName"] : "";
                            // A null type becomes All and is shown as "-".
                            Email_Type type = dr["Type"] != DBNull.Value ? (Email_Type)dr["Type"] : Email_Type.All;
                            string shortTypeText = GetShortTypeText(type);
                            Email_Status status = (Email_Status)dr["Status"];
                            string shortStatusText = GetShortEmailStatusText(status);
                            DateTime? created = dr["Created"] == DBNull.Value ? null : (DateTime?)dr["Created"];
                            DateTime? sent = dr["Sent"] == DBNull.Value ? null : (DateTime?)dr["Sent"];
                            string subject      = dr["Subject"] != DBNull.Value ? ((string)dr["Subject"]).Trim() : null;
                            string message      = dr["Message"] != DBNull.Value ? ((string)dr["Message"]).Trim() : null;
                            int attachCount     = (int)dr["AttachmentCount"];
                            string appointment  = dr["Start"] != DBNull.Value ? ((DateTime)dr["Start"]).ToString() : null; // Internal message or SMS triggered from appointment
                            // Falls back to BookingStart when Start is null. Either value is
                            // stored as a string formatted with the current culture.
                            if (appointment == null)
                                appointment = dr["BookingStart"] != DBNull.Value ? ((DateTime)dr["BookingStart"]).ToString() : null;

                            // Address protection
                            var addressProtection = OpusConvertDBNull.NullToByte(dr["AddressProtection"]);
                            // The grid receives the values returned for the row's protection
                            // level, not the raw ones, while GetSubjectAndMessage reads the raw
                            // DataSet values.
                            receiver = AddressProtection.GetProtectedOtherInfo(receiver, addressProtection);
                            subject = AddressProtection.GetProtectedOtherInfo(subject, addressProtection);
                            message = AddressProtection.GetProtectedOtherInfo(message, addressProtection);

                            // First and last name are passed by ref and may be changed in place
                            // according to the protection level.
                            AddressProtection.GetPatientNamesReverseOrder(ref firstName, ref lastName, addressProtection);

                            // Sixteen values are added, one per grid column in the designer's
                            // order.
                            dt.Rows.Add(emailID, businessId, patientId, employeeNo, receiver, patientNo, lastName, firstName, appointment, shortTypeText,
                                shortStatusText, created, sent, subject, message, attachCount);
                        }
                        
                        dgvEmailList.DataSource = dt;
                        // An empty result disables the grid, which also blocks selection and the
                        // context menu.
                        dgvEmailList.Enabled = dtEmailHistory.Rows.Count == 0 ? false : true;

                        // The first selected row is deselected, so with full-row selection the
                        // list starts without a selected row.
                        if (dgvEmailList.SelectedRows.Count != 0)
                            dgvEmailList.SelectedRows[0].Selected = false;
                    }
                    else
                    {
                        // With no EmailHistory table the grid is left empty and unbound.
                        dgvEmailList.DataSource = null;
                        dgvEmailList.Rows.Clear();
                    }
                }
                else
                {
                    dgvEmailList.DataSource = null;
                    dgvEmailList.Rows.Clear();
                }

                // Set tombstone texts
                txtNumberOf.Text = dgvEmailList.Rows.Count.ToString();
            }
            catch (Exception ex)
            {
                // On failure the count box is cleared instead of showing a possibly stale number.
                HandleError(ex);

                // Set tombstone texts
                txtNumberOf.Text = "";
            }
        }
        #endregion

        #region Utility
        /// <summary>
        /// Reads the hidden colID cell of a grid row, which holds the boxed int placed there by
        /// FillEmailList. It returns -1 for an index past the end, for a missing cell, or for any
        /// failure, which is also reported through HandleError.
        /// </summary>
        private int GetEmailID(int rowIndex)
        {
            int emailID = -1;
            try
            {
                if (rowIndex < dgvEmailList.Rows.Count)
                {
                    DataGridViewCell dgvCell = dgvEmailList[colID.Name, rowIndex];
                    if (dgvCell != null)
                    {
                        emailID = (int)dgvCell.Value;
                    }
                    else
                    {
                        emailID = -1;
                    }
                }
                else
                {
                    emailID = -1;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);

                emailID = -1;
            }

            return emailID;
        }

        /// <summary>
        /// Finds the grid row that shows the e-mail by scanning all rows. It returns -1 when that
        /// e-mail is not displayed.
        /// </summary>
        private int GetEmailRowIndex(int emailId)
        {
            int rowIndex = -1;
            try
            {
                DataGridViewRow row = GetDataGridViewRow(emailId);
                if (row != null)
                {
                    rowIndex = row.Index;
                }
                else
                {
                    rowIndex = -1;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);

                rowIndex = -1;
            }

            return rowIndex;
        }

        /// <summary>
        /// Null and 0 are ignored, and any failure is reported through HandleError.
        /// </summary>
        private void SelectPatient(int? patientID)
        {
            try
            {
                if ((patientID != null) && (patientID != 0))
                {
                    OpusSetting opusSetting = new OpusSetting(false);
                    // A stored setting, unboxed to bool, decides whether ChangeActiveCustomer
                    // warns about a non-customer. The no-access message is always suppressed here.
                    bool showWarningsIfNotCustomer = (bool)opusSetting.GetSetting(3000, 27);  
                    bool showMessageIfNoAccess = false;

                    // Makes the patient the application's active customer while this form stays
                    // open.
                    _opusGlobal.ChangeActiveCustomer(this, patientID.Value, showWarningsIfNotCustomer, showMessageIfNoAccess, false);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        #region Audit
        /// <summary>
        /// patientId is 0 when the e-mail has no customer. It is used both in the text and as a
        /// separate ID of the EmailDeleted event.
        /// </summary>
        private void WriteAuditLog(int emailId, int patientId)
        {
            var auditService = _opusGlobal.CreateAuditService();
            auditService.Log(AuditEvent.EmailDeleted, "Deleted e-mail PatientID " + patientId.ToString(), patientId, emailId);
        }
        #endregion

        #region EmailHistory-specific methods
        /// <summary>
        /// Looks up the stored row with DataTable.Select on ID; the filter is built from an int, so
        /// it is always a plain number. It returns null when there is no DataSet, no EmailHistory
        /// table or no match. Select without a state argument skips rows already marked deleted.
        /// </summary>
        private DataRow GetDataRow(int emailID)
        {
            DataRow dr = null;
            try
            {
                if (_dsEmailSent != null)
                {
                    DataTable dtSMSHistory = _dsEmailSent.Tables["EmailHistory"];
                    if (dtSMSHistory != null)
                    {
                        DataRow[] drs = dtSMSHistory.Select("ID = " + emailID.ToString());
                        if (drs.Length != 0)
                        {
                            dr = drs[0];
                        }
                        else
                        {
                            dr = null;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

            return dr;
        }

        /// <summary>
        /// Returns 0 when the row is missing or reading fails, which AddressProtectionLogin then
        /// treats like any other level.
        /// </summary>
        private byte GetAddressProtection(int emailID)
        {
            try
            {
                DataRow dr = GetDataRow(emailID);
                if (dr != null)
                {
                    byte protection = OpusConvertDBNull.NullToByte(dr["AddressProtection"]);
                    return protection;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

            return 0;
        }

        /// <summary>
        /// Both a null and a 0 Customer_ID mean no patient, and both return null.
        /// </summary>
        private int? GetPatientID(int emailID)
        {
            int? patientID = null;
            try
            {
                DataRow dr = GetDataRow(emailID);
                if (dr != null)
                {
                    patientID = dr["Customer_ID"] == DBNull.Value ? null : (int?)dr["Customer_ID"];
                    if (patientID == 0)
                        patientID = null;
                }
                else
                {
                    patientID = null;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);

                patientID = null;
            }

            return patientID;
        }

        /// <summary>
        /// Scans the rows in order and calls GetEmailID on each. The first match is returned, and
        /// null when there is none.
        /// </summary>
        private DataGridViewRow GetDataGridViewRow(int emailId)
        {
            DataGridViewRow dgvRow = null;
            try
            {
                if (dgvEmailList != null)
                {
                    foreach (DataGridViewRow row in dgvEmailList.Rows)
                    {
                        if (GetEmailID(row.Index) == emailId)
                        {
                            dgvRow = row;
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

            return dgvRow;
        }
        #endregion
        #region Delete

        /// <summary>
        /// The prompt shows BLID*6, and the user must type that number multiplied by today's OLE
        /// Automation date; the two are compared as doubles. For example, BLID 10 shows 60, and if
        /// today's OADate is 45000 the expected input is 2700000. Empty, unparsable or different
        /// input shows the wrong-code error and returns false.
        /// </summary>
        private bool TodaysCodeVerified()
        {
            string sMessage = String.Format("{0} {1}", OPUS.UI.Main.Properties.Resources.frmSendMailList_DeleteWarningMessage, _opusGlobal.ActiveBusiness.BLID * 6);
            double sSumCode = (_opusGlobal.ActiveBusiness.BLID * 6) * DateTime.Today.ToOADate();

            string sTmp = UserMessage.InputBox(this, OPUS.UI.Main.Properties.Resources.frmPatientBase_Todays_code, sMessage, "", HorizontalAlignment.Left, 160);

            double enteredCode;
            if ((sTmp.Length == 0) || !double.TryParse(sTmp, out enteredCode) || (sSumCode != enteredCode))
            {
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.frmSMSListSent_DeleteMessage_WrongCode);
                return false;
            }
            return true;
        }

        /// <summary>
        /// One selected row goes through the single-row path, with its own question and code check.
        /// For several rows the code is asked once, followed by one confirmation that names the
        /// count.
        /// </summary>
        private void Delete()
        {
            var selectedRows = dgvEmailList.SelectedRows;
            if (selectedRows.Count == 0)
                return;

            if (selectedRows.Count == 1)
            {
                DataGridViewRow row = selectedRows[0];
                int emailId = GetEmailID(row.Index);
                Delete(emailId, true);
                return;
            }

            if (!TodaysCodeVerified())
                return;

            // Add a confirm text
            string text = string.Format(_resDeleteMultipleEmails, selectedRows.Count);
            if (UserMessage.ShowWarningQuestion(this, text) == DialogResult.Yes)
            {
                // Save rows in a list
                List<int> selectedEmailIds = new List<int>();
                // The IDs are collected before deleting because each successful Delete reloads the
                // list through SelectEmail, which rebinds the grid and invalidates the selected
                // row objects.
                foreach (DataGridViewRow row in selectedRows)
                {
                    int emailId = GetEmailID(row.Index);
                    selectedEmailIds.Add(emailId);
                }

                // showWarning is false here, so no row gets its own question or another code
                // check; both were handled above.
                foreach (int emailId in selectedEmailIds)
                {
                    // Delete row in list
                    bool deleted = Delete(emailId, false);
                    if (!deleted)
                    {
                        // Stop if deletion failed
                        break;
                    }
                }
            }

            // Refreshes the button, because the list and its selection may have changed.
            SetDeleteEnabled();
        }

        /// <summary>
        /// Returns true only when the server delete ran and the list was reloaded. Any exception
        /// from the grid lookup, the server call, the audit write or the reload triggers Undo and
        /// the delete-failed message, and the method then returns false.
        /// </summary>
        private bool Delete(int emailId, bool showWarning)
        {
            bool deleted = false;
            Cursor currentCursor = Cursor.Current;
            try
            {
                if (emailId != -1)
                {
                    int rowIndex = GetEmailRowIndex(emailId);
                    // The excerpt comes from the grid's Message cell, which holds the
                    // protection-filtered text. A null cell gives an empty text, and the question
                    // then shows "...".
                    string txt = dgvEmailList[colMessage.Name, rowIndex].Value != DBNull.Value ? (string)dgvEmailList[colMessage.Name, rowIndex].Value : "";
                    string s = string.Format(_resDeleteEmail, "...");
                    if (txt != "")
                    {
                        // Texts of up to 20 characters are shown whole.
                        if (txt.Length <= 20)
                        {
                            s = string.Format(_resDeleteEmail, txt);
                        }
                        else
                        {
                            char[] _charArray = new char[] { ' ', '.', ',', '\\' };

                            //Find the position in txt where the first of the Chars in chArray is found:
                            //  Find it with a StartIndex = 19 and searching (length-20) number of chars (not to 
                            //  search all) since we will cut at least 20 chars.
                            int _firstIndex = txt.IndexOfAny(_charArray, 19, (txt.Length - 20));

                            string _txt = "";

                            // The text is cut at the first separator found before position 30, or
                            // else after 20 characters. For a 50-character text, a space at 25
                            // gives the first 25 characters plus "..."; a first separator at 35
                            // gives the first 20 characters plus "...".
                            if ((_firstIndex != -1) && (_firstIndex < 30))
                            {
                                _txt = txt.Substring(0, Math.Min(_firstIndex, txt.Length));
                            }
                            else
                            {
                                _txt = txt.Substring(0, 20);
                            }

                            s = string.Format(_resDeleteEmail, (_txt + "..."));
                        }
                    }

                    DialogResult dr = System.Windows.Forms.DialogResult.None;
                    if (showWarning)
                    {
                        dr = UserMessage.ShowWarningQuestion(this, s);
                    }
                    else
                    {
                        dr = System.Windows.Forms.DialogResult.Yes;
                    }
                    if (dr == DialogResult.Yes)
                    {
                        // The day code is asked only after a Yes, and only on the confirming path;
                        // batch deletions verify it before calling here.
                        if (showWarning && !TodaysCodeVerified())
                            return false;

                        Cursor.Current = Cursors.WaitCursor;

                        if (_dsEmailSent != null)
                        {
                            DataTable dtEmailHistory = _dsEmailSent.Tables["EmailHistory"];
                            if (dtEmailHistory != null)
                            {
                                DataRow[] drsMatchedEmail = dtEmailHistory.Select("ID = " + emailId.ToString());
                                if (drsMatchedEmail.Length != 0)
                                {
                                    // The server delete runs first. The local row is marked
                                    // deleted only after this call returns without an exception.
                                    _opusGlobal.MainWebService.DeleteEmailHistory(emailId);

                                    int customerId = 0;
                                    if (drsMatchedEmail[0]["Customer_ID"] != DBNull.Value)
                                        customerId = (int)drsMatchedEmail[0]["Customer_ID"];

                                    WriteAuditLog(emailId, customerId);

                                    // Delete row in the resultset, too. 
                                    // No AcceptChanges() because user may want to undo the action.
                                    drsMatchedEmail[0].Delete();

                                    // The reload replaces _dsEmailSent and rebinds the grid, so
                                    // the list reflects the server's state after the delete.
                                    SelectEmail();
                                    deleted = true;
                                }
                                else
                                {
                                    // Should not happen.
                                    UserMessage.ShowError(this, _resDeleteFailed);
                                }
                            }
                            else
                            {
                                // Should not happen.
                                UserMessage.ShowError(this, _resDeleteFailed);
                            }
                        }
                        else
                        {
                            // Should not happen.
                            UserMessage.ShowError(this, _resDeleteFailed);
                        }
                    }
                }

                // Runs on every path except the early return after a wrong code.
                SetDeleteEnabled();
            }
            catch
            {
                // If the exception came after DeleteEmailHistory, the server call is not reversed
                // here. Undo only reverts the local DataSet and reloads the list.
                Undo();
                UserMessage.ShowError(this, _resDeleteFailed);
            }
            finally
            {
                Cursor.Current = currentCursor;
            }
            return deleted;
        }

        /// <summary>
        /// RejectChanges reverts every pending change in _dsEmailSent, and the list is then fetched
        /// again. A null DataSet or a failing reload shows the undo-failed message instead.
        /// </summary>
        private void Undo()
        {
            try
            {
                _dsEmailSent.RejectChanges();
                SelectEmail();
            }
            catch
            {
                UserMessage.ShowError(this, _resUndoFailed);
            }
        }

        private void cmdDelete_Click(object sender, System.EventArgs e)
        {
            Delete();
        }

        /// <summary>
        /// The Delete button is enabled while at least one row is selected. Errors while reading
        /// the selection are ignored, and the button keeps its state.
        /// </summary>
        private void SetDeleteEnabled()
        {
            try
            {
                var selectedRows = dgvEmailList.SelectedRows;

                cmdDelete.Enabled = selectedRows.Count != 0;
            }
            catch
            {
            }
        }
        #endregion Delete
        private void frmSendMailList_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Passes the flag set by the caller to the global minimize call when the form closes.
            _opusGlobal.ElderixMinimizeOpusToTaskBar(IsStartedFromElderix);
        }

        /// <summary>
        /// Returns false for e-mails without a patient, and true when the row's protection level
        /// needs no password. Otherwise it returns the result of the global password login for that
        /// patient.
        /// </summary>
        private bool AddressProtectionLogin(int emailID)
        {
            var patientId = GetPatientID(emailID);
            if (patientId == null)
                return false;

            // Information protection level for the selected patient
            byte protection = GetAddressProtection(emailID);

            // Request a password if protection level is not 0
            if (!AddressProtection.HasAddressProtection(protection))
                return true;

            // Request a password
            int pid = Convert.ToInt32(patientId);
            // Only a successful login is audited, with high severity, against the active employee
            // and business. A failed login returns false without an audit record.
            if (_opusGlobal.AddressProtectionLogin(pid))
            {
                // Log successful access
                _opusGlobal.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlobal.ActiveEmployee.ActorID, _opusGlobal.ActiveBusiness.ActorID, pid, OPUS.Main.AuditTable.PatientSupplementaryInformation, 0, 0,
                    AuditType.PatientSupplementaryInfoRead, AuditEvent.AddressProtectionLoginSuccess, AuditSeverity.High, "PatientID " + pid.ToString() + " email " + "info with code 6/7", false));

                return true;
            }
            return false;
        }
    }
}
