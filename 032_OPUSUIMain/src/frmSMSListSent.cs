/*
 * Lists sent SMS messages that match the chosen filters and lets the user open, resend, re-remind,
 * inspect the status of, or delete them. On load the selection controls are filled, but no rows
 * are fetched until Select is clicked. SelectSms then asks the main web service for a DataSet and
 * keeps it in _dsSMSSent. FillSMSList copies that DataSet into a separate grid table, with address
 * protection applied. Lookups by SMS ID read the kept DataSet, while row positions come from the
 * grid, so the two must be rebuilt together after every fetch. A delete marks the kept row
 * deleted, saves it through the web service and reloads; on failure it rejects the changes.
 */
#region Using Directives

using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;
using System.Collections.Generic;

using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;

using OPUS.General;
using WebService = OPUS.WebService;
#endregion

namespace OPUS.UI.Main
{
    public partial class frmSMSListSent : OPUS.UI.General.frmBase
    {
        #region Variables

        /// <summary>
        /// Grid row index captured when the context menu opened. Every menu item handler reads it.
        /// The value -1 means no row with a readable SMS ID was under the cursor, and the handlers
        /// then do nothing.
        /// </summary>
        private int _lastContextMenuRowIndex = -1;

        /// <summary>
        /// Minimum width for employee numbers in the grid. CellFormatting left-pads with zeros to
        /// this width, so 7 shows as "007". 1234 stays "1234" because PadLeft never truncates.
        /// </summary>
        private int _empNoDigits = 3;
        /// <summary>
        /// Last result of GetSMSListSent; it stays null until the first Select. GetDataRow,
        /// AddressProtectionLogin, the menu handlers and Delete look rows up here by SMSSentID, and
        /// Save sends its pending changes back from here.
        /// </summary>
        private DataSet _dsSMSSent = null;

        /// <summary>
        /// True while code is changing combo selections or saving. The selection handlers check it
        /// and skip their reactions, such as refilling the employee list, whenever it is set.
        /// </summary>
        private bool _updatingData = false;

        #region Resources
        /// <summary>
        /// Format strings filled by Translate. _resDeleteSMS takes the SMS text or mobile number as
        /// {0}, and _resDeleteMultipleSMS takes the count of selected rows. Both stay empty if
        /// Translate fails before reaching them.
        /// </summary>
        private string _resDeleteSMS = "";
        private string _resDeleteMultipleSMS = "";

        /// <summary>
        /// Error texts for a failed save, delete and undo. They are also set by Translate and are
        /// shown through UserMessage by Save, Delete and Undo.
        /// </summary>
        private string _resSaveFailed = "";
        private string _resDeleteFailed = "";
        private string _resUndoFailed = "";
        #endregion

        #endregion

        #region Constructor
        //---------------------------------------------------------------------
        public frmSMSListSent()
        {
            // Translate runs right after the designer setup. It overwrites the designer texts and
            // fills the message fields that delete confirmation and error reporting need later.
            InitializeComponent();
            this.Translate();
            this.SetPermissions();
        }
        #endregion

        #region Events

        #region Form events
        //---------------------------------------------------------------------
        private void frmSMSListSent_Load(object sender, System.EventArgs e)
        {
            // Clear resets the grid, check boxes and date pickers, then Initialize fills the
            // combos that SelectSms reads. The grid stays empty until the user clicks Select,
            // which receives focus here.
            Cursor _oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                Clear();
                this.Initialize();

                this.cmdSelect.Select();
            }
            catch (Exception ex)
            {
                // Errors during load are traced and reported. The finally block restores the
                // cursor even when loading fails.
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = _oldCursor;
            }
        }
        //---------------------------------------------------------------------
        private void frmSMSListSent_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // F1 opens the help topic registered for this form; all other keys pass through
            // untouched.
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "134");
            }
        }
        #endregion

        #region Selection changed event handlers
        //---------------------------------------------------------------------
        private void cboRecipient_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // The recipient, employee, type and status handlers only move focus to Select. None of
            // them reloads the list, so a changed filter takes effect only when Select is clicked.
            if (!_updatingData)
            {
                this.cmdSelect.Focus();
            }
        }
        //---------------------------------------------------------------------
        private void cboBusiness_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Changing the business refills the employee combo, because FillEmployeeCombo loads
            // employees for the selected business ID. This is skipped while _updatingData is set,
            // so programmatic fills do not cascade beyond the one default selection each Fill
            // method lets through.
            if (!_updatingData)
            {
                this.FillEmployeeCombo();
                this.cmdSelect.Focus();
            }
        }
        //---------------------------------------------------------------------
        private void cboEmployee_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (!_updatingData)
            {
                this.cmdSelect.Focus();
            }
        }
        //---------------------------------------------------------------------
        private void cboSmsType_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (!_updatingData)
            {
                this.cmdSelect.Focus();
            }
        }
        //---------------------------------------------------------------------
        private void cboSmsStatus_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (!_updatingData)
            {
                this.cmdSelect.Focus();
            }
        }
        //---------------------------------------------------------------------
        private void chkCreated_CheckedChanged(object sender, System.EventArgs e)
        {
            // Each date check box enables its From and To pickers. SelectSms reads a pair only
            // when its box is checked; otherwise that range runs from DateTime.MinValue to
            // DateTime.MaxValue.
            this.dtmFrom_Created.Enabled = this.chkCreated.Checked;
            this.dtmTo_Created.Enabled = this.chkCreated.Checked;
        }
        //---------------------------------------------------------------------
        private void chkSends_CheckedChanged(object sender, System.EventArgs e)
        {
            this.dtmFrom_Scheduled.Enabled = this.chkSends.Checked;
            this.dtmTo_Scheduled.Enabled = this.chkSends.Checked;
        }
        //---------------------------------------------------------------------
        private void chkSent_CheckedChanged(object sender, System.EventArgs e)
        {
            this.dtmFrom_Sent.Enabled = this.chkSent.Checked;
            this.dtmTo_Sent.Enabled = this.chkSent.Checked;
        }
        //---------------------------------------------------------------------
        private void chkReplied_CheckedChanged(object sender, System.EventArgs e)
        {
            this.dtmFrom_Replied.Enabled = this.chkReplied.Checked;
            this.dtmTo_Replied.Enabled = this.chkReplied.Checked;
        }
        //---------------------------------------------------------------------
        private void dgvSMSList_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                // Formatting works on raw values, because FillSMSList sets every column's
                // ValueType to object. So e.Value holds the boxed int or enum stored in the grid
                // table, not a string. A null or DBNull value fails the type checks below and is
                // shown without formatting.
                string _colName = dgvSMSList.Columns[e.ColumnIndex].Name;
                object _val = e.Value;

                if (_colName == colEmployeeNo.Name)
                {
                    // Only an int is padded. With _empNoDigits at 3, employee number 42 becomes
                    // "042".
                    if ((_val != null) && (_val.GetType() == typeof(int)))
                    {
                        int _empNo = (int)_val;
                        string formattedEmpNo = _empNo.ToString().PadLeft(_empNoDigits, '0');

                        e.Value = formattedEmpNo;
                        e.FormattingApplied = true;
                    }
                }
                else if (_colName == colAllowReply.Name)
                {
                    // The reply requirement is replaced by the short word from ToShortString,
                    // which depends on how far the value lies above SMS_RequireReply.None.
                    if ((_val != null) && (_val.GetType() == typeof(SMS_RequireReply)))
                    {
                        SMS_RequireReply rep = (SMS_RequireReply)_val;
                        string txt = ToShortString(rep);
                        e.Value = txt;
                        e.FormattingApplied = true;
                    }
                }

                else if (_colName == colType.Name)
                {
                    // The type enum is shown as the short code from SMS.GetShortTypeText. The type
                    // combo uses the same short code before its long text.
                    if ((_val != null) && (_val.GetType() == typeof(SMS_Type)))
                    {
                        string txt = SMS.GetShortTypeText((SMS_Type)_val);
                        e.Value = txt;
                        e.FormattingApplied = true;
                    }
                }

                else if (_colName == colStatus.Name)
                {
                    if ((_val != null) && (_val.GetType() == typeof(SMS_Status)))
                    {
                        // The status is shown as its short code and also takes a per-status colour
                        // from SMS.GetStatusColor.
                        string txt = SMS.GetShortStatusText((SMS_Status)_val);
                        e.Value = txt;
                        e.CellStyle.ForeColor = SMS.GetStatusColor((SMS_Status)_val);

                        // The bold font is built from the first font found among the cell style,
                        // the grid and the form, so a missing cell font does not prevent the bold
                        // status text.
                        Font font = null;
                        if (e.CellStyle.Font != null)
                        {
                            font = e.CellStyle.Font;
                        } 
                        else if (dgvSMSList.Font != null)
                        {
                            font = dgvSMSList.Font;
                        }
                        else
                        {
                            font = this.Font;
                        }

                        e.CellStyle.Font = new Font(font, FontStyle.Bold);

                        e.FormattingApplied = true;
                    }
                }

            }
            catch (Exception ex)
            {
                // Formatting errors go to HandleError without a trace line, unlike the other
                // handlers in this form.
                HandleError(ex);
            }
        }
        //---------------------------------------------------------------------
        private void dgvSMSList_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                // The Delete button state follows the selection. Both cell clicks and selection
                // changes call SetDeleteEnabled.
                SetDeleteEnabled();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }
        //---------------------------------------------------------------------
        private void dgvSMSList_SelectionChanged(object sender, System.EventArgs e)
        {
            try
            {
                SetDeleteEnabled();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }
        //---------------------------------------------------------------------
        private void dgvSMSList_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                // Double-clicks on the column header row (row -1) or the row header (column -1)
                // are ignored, so only data cells open an SMS.
                if (e.RowIndex != -1)
                {
                    if (e.ColumnIndex != -1)
                    {
                        // Open treats -1 as "no SMS", so a failed ID lookup opens nothing.
                        int _smsSentID = GetSmsSentID(e.RowIndex);
                        Open(_smsSentID);
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }
        //---------------------------------------------------------------------
        private void dgvSMSList_RowContextMenuStripNeeded(object sender, DataGridViewRowContextMenuStripNeededEventArgs e)
        {
            try
            {
                // Supplies cmsSMSList only for a row with a readable SMS ID and records that row
                // in _lastContextMenuRowIndex for the menu item handlers. For the header row or an
                // unreadable row, no menu is assigned and the index is reset to -1.
                OpusGlobal.Instance();
                if (e.RowIndex != -1)
                {
                    int _smsSentID = GetSmsSentID(e.RowIndex);
                    if (_smsSentID != -1)
                    {
                        e.ContextMenuStrip = this.cmsSMSList;

                        // Select patient is enabled only when the kept row has a non-zero
                        // Patient_ID, because GetSmsPatientID turns both 0 and DBNull into null.
                        bool _isPatientVisible = GetSmsPatientID(_smsSentID).HasValue;

                        // SmsID is available
                        mnuSelectPatient.Enabled = _isPatientVisible;
                        // Open and Delete are always enabled once an SMS ID is known. Each still
                        // checks access, by AddressProtectionLogin or by the day's code, when it
                        // runs.
                        mnuOpenSMS.Enabled = true;
                        mnuDeleteSMS.Enabled = true;

                        mnuShowReply.Visible = false; // Not developed yet
                        // This row index is what the menu handlers act on, even if the grid
                        // selection changes before an item is clicked.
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
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }
        //---------------------------------------------------------------------
        private void mnuSelectPatient_Click(object sender, System.EventArgs e)
        {
            // Select patient reads the patient ID from the kept DataSet, not from the grid cell.
            // SelectPatient ignores null and 0.
            if (_lastContextMenuRowIndex != -1)
            {
                int _smsSentID = GetSmsSentID(_lastContextMenuRowIndex);
                System.Nullable<int> _patientID = GetSmsPatientID(_smsSentID);
                SelectPatient(_patientID);
            }
        }
        //---------------------------------------------------------------------
        private void mnuCreateSMSReminder_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (_lastContextMenuRowIndex != -1)
                {
                    int _smsSentID = GetSmsSentID(_lastContextMenuRowIndex);

                    SMS _sms = new SMS();
                    // When TestSMS reports Inactive, the action ends here without any message from
                    // this form.
                    if (_sms.TestSMS() == SMS_State.Inactive)
                    {
                        return;
                    }

                    // The stored SMS record is fetched by ID from the service. Its customer,
                    // employee, business and scheduled time seed the SMS window, while the booking
                    // ID comes from the kept list row.
                    DataSet _ds = _sms.GetSMSBySMSID(_smsSentID);

                    // If the SMS is no longer in the kept DataSet nothing further happens. Address
                    // protection is checked only after the row is found, so a missing row never
                    // prompts a login.
                    DataRow[] _rows = _dsSMSSent.Tables["SMSSent"].Select("SMSSentId = " + _smsSentID.ToString());
                    if (_rows.Length > 0)
                    {
                        if (!AddressProtectionLogin(_smsSentID))
                            return;

                        DataRow _rowSMSSent = _rows[0];

                        // Rows[0] assumes the service returned the SMS. An empty table throws, and
                        // the catch at the end reports it through HandleError.
                        DataRow _rowSMS = _ds.Tables["SMS"].Rows[0];
                        int _bookingID = int.Parse(_rowSMSSent["Booking_ID"].ToString());

                        // All SMS already stored for the booking are loaded and turned into
                        // DataSMS items of type DOUBLE_BOOKING. The window therefore edits the
                        // booking's existing messages as one list.
                        DataSet _dsOrg = _sms.GetSMSByBookingID(_bookingID);
                        ArrayList _list = _sms.ConvertSMSDataSetToArrayList(_dsOrg, _bookingID, SMS_Type.DOUBLE_BOOKING);

                        DateTime _scheduled = DateTime.Parse(_rowSMS["Scheduled"].ToString());

                        // The scheduled time of the stored SMS is passed twice, once for each of
                        // the two DateTime parameters.
                        OpusSMSFormEventArgs _e = new OpusSMSFormEventArgs(_list, _bookingID,
                            int.Parse(_rowSMS["Customer_ID"].ToString()), int.Parse(_rowSMS["Employee_ID"].ToString()), int.Parse(_rowSMS["Business_ID"].ToString()),
                            _scheduled, _scheduled, true);
                        SendSMSResult _ssr = OpusGlobal.Instance().OpenSMSWindow(sender, _e);

                        // After OK, only items the window marked dirty are written. A dirty item
                        // flagged Delete with a positive SMSID is deleted. Every other dirty item,
                        // including one flagged Delete with SMSID 0 or below, goes through
                        // UpdateSMS with an empty copy of the booking DataSet's schema and is then
                        // marked clean.
                        if ((_list.Count > 0) && (_ssr.dialogResult== DialogResult.OK))
                        {
                            foreach (DataSMS _data in _list)
                            {
                                if (_data.SMSDirty)
                                {
                                    if ((_data.Delete) && (_data.SMSID > 0))
                                    {
                                        _sms.DeleteSMS(_data.SMSID, _data.SMSCustomer_ID);
                                    }
                                    else
                                    {
                                        _sms.UpdateSMS(_dsOrg.Clone(), _data);
                                        _data.SMSDirty = false;
                                    }
                                }
                            }
                        }
                    }                        
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        //---------------------------------------------------------------------
        private void mnuSendSMSDirectly_Click(object sender, System.EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int _smsSentID = GetSmsSentID(_lastContextMenuRowIndex);
                // Address protection is checked before anything is loaded. A refused login, or an
                // SMS missing from the kept DataSet, ends the action silently.
                if (!AddressProtectionLogin(_smsSentID))
                    return;
                try
                {
                    SMS _sms = new SMS();
                    if (_sms.TestSMS() == SMS_State.Inactive)
                    {
                        return;
                    }

                    ArrayList _list = new ArrayList(1);

                    DataSet _dsOrg = _sms.GetSMSByBookingID(-1);                            // To get the schematized DataSet
                    // The stored SMS record supplies business, employee and scheduled time, while
                    // booking and patient come from the kept list row.
                    DataSet _ds = _sms.GetSMSBySMSID(_smsSentID);

                    DataRow[] _rows = _dsSMSSent.Tables["SMSSent"].Select("SMSSentId = " + _smsSentID.ToString());
                    if (_rows.Length > 0)
                    {
                        DataRow _rowSmsSent = _rows[0];
                        DataRow _rowSms= _ds.Tables["SMS"].Rows[0];

                        int _bookingID = int.Parse(_rowSmsSent["Booking_ID"].ToString());
                        int _customerID = int.Parse(_rowSmsSent["Patient_ID"].ToString());
                        int _businessID = int.Parse(_rowSms["Business_ID"].ToString());
                        int _employeeID = int.Parse(_rowSms["Employee_ID"].ToString());

                        DateTime _scheduled = DateTime.Parse(_rowSms["Scheduled"].ToString());

                        // SetupSMS builds a new DOUBLE_BOOKING message for the same patient,
                        // employee, business and scheduled time. A null result means no SMS text
                        // could be prepared, and the user is told so.
                        DataSMS _newDataSMS = _sms.SetupSMS(SMS_Type.DOUBLE_BOOKING, _customerID, _employeeID, _businessID, 
                            _scheduled, _scheduled, 0.00M, 0);
                        if (_newDataSMS == null)
                        {
                            UserMessage.ShowError(UI.Main.Properties.Resources.ResText_NoSMSTexts);
                            return;
                        }

                        // The new item starts clean and carries the booking ID. Only changes made
                        // in the SMS window make it dirty and cause it to be saved.
                        _newDataSMS.SMSDirty = false;
                        _newDataSMS.SMSBookingID = _bookingID;

                        _list.Add(_newDataSMS);
                        SendSMSResult _ssr = OpusGlobal.Instance().OpenSMSWindow(sender, new OpusSMSFormEventArgs(_list, true));

                        // The item is read back from the result's smsList and saved only when the
                        // window returned OK and the item is dirty. It is then marked clean.
                        if ((_ssr.smsList.Count > 0) &&  (_ssr.dialogResult == DialogResult.OK))
                        {
                            if (((DataSMS)_ssr.smsList[0]).SMSDirty)
                            {
                                _sms.UpdateSMS(_dsOrg, (DataSMS)_ssr.smsList[0]);
                                ((DataSMS)_ssr.smsList[0]).SMSDirty = false;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                }
            }

        }

        //---------------------------------------------------------------------
        private void mnuOpenSMS_Click(object sender, System.EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int _smsSentID = GetSmsSentID(_lastContextMenuRowIndex);
                // Opening from the menu takes the same path as a double-click, including the
                // address protection check inside Open.
                Open(_smsSentID);
            }
        }
        //---------------------------------------------------------------------
        private void mnuDeleteSMS_Click(object sender, System.EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int _smsSentID = GetSmsSentID(_lastContextMenuRowIndex);
                // A delete from the menu always asks for confirmation and for the day's code
                // inside Delete(id, true). It acts on the right-clicked row, whatever is selected.
                Delete(_smsSentID, true);
            }
        }

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            // The toolbar button acts on every selected row, which may differ from the row last
            // right-clicked.
            Delete();
        }

        //---------------------------------------------------------------------
        private void mnuShowReply_Click(object sender, System.EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                GetSmsSentID(_lastContextMenuRowIndex);
            }
        }
        //---------------------------------------------------------------------
        private void mnuShowStatus_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex < 0)
                return;

            // Status is requested for the right-clicked row, after address protection allows
            // access.
            int smsId = GetSmsSentID(_lastContextMenuRowIndex);

            if (!AddressProtectionLogin(smsId))
                return;

            OpenSmsStatusEventArgs ea = new OpenSmsStatusEventArgs();
            ea.SmsId = smsId;
            // The request is posted to the local message queue instead of opening a window here,
            // and the form does not wait for any answer.
            MessageBroker.Instance().PostMessage(this, ea, MessageQueues.LocalMessageQueue);
        }
        //---------------------------------------------------------------------

        #endregion

        #region Buttons event handlers
        //---------------------------------------------------------------------
        private void cmdPrint_Click(object sender, System.EventArgs e)
        {
        }
        //---------------------------------------------------------------------
        private void cmdSelect_Click(object sender, System.EventArgs e)
        {
            // Select always fetches again from the web service with the current filter values,
            // replacing the kept DataSet.
            this.SelectSms();
        }
        //---------------------------------------------------------------------
        private void cmdClose_Click(object sender, System.EventArgs e)
        {
            // Escape reaches this handler too, because cmdClose is the form's CancelButton. The
            // result is set to OK here in either case.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }
        #endregion

        #endregion

        #region Methods

        #region Initialize
        //---------------------------------------------------------------------
        private void Clear()
        {
            // The previous flag is saved and restored rather than forced to false, so a call made
            // during an outer fill keeps that outer suppression intact.
            bool _oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                // Clear the grid's datasource
                this.dgvSMSList.DataSource = null;
                // The binding is cleared first because Rows.Clear throws on a data-bound grid.
                this.dgvSMSList.Rows.Clear();

                // Clear controls
                this.chkCreated.Checked = false;
                // Setting Checked to false raises CheckedChanged only if the box was checked. The
                // handler is therefore called directly, so the date pickers always end up
                // disabled.
                this.chkCreated_CheckedChanged(null, EventArgs.Empty);

                this.chkSends.Checked = false;
                this.chkSends_CheckedChanged(null, EventArgs.Empty);

                this.chkSent.Checked = false;
                this.chkSent_CheckedChanged(null, EventArgs.Empty);

                this.chkReplied.Checked = false;
                this.chkReplied_CheckedChanged(null, EventArgs.Empty);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = _oldUpdatingData;
            }
        }
        //---------------------------------------------------------------------
        private void Initialize()
        {
            Cursor _oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal.Instance();

                // Create selection lists
                this.FillRecipientCombo();
                this.FillBusinessCombo();
                this.FillEmployeeCombo();
                this.FillSmsTypeCombo();
                this.FillSmsStatusCombo();

                // Set parameterized column visibility
                this.colSMSID.Visible = false;
                this.colBusinessID.Visible = false;
                this.colPatientID.Visible = false;
                this.cmdPrint.Visible = false;

                // Set enabled
                this.SetDeleteEnabled();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = _oldCursor;
            }
        }
        //---------------------------------------------------------------------
        private void FillRecipientCombo()
        {
            bool _oldUpdatingData = _updatingData;
            // Selection is first reset to -1 so that setting index 0 is a real change that raises
            // SelectedIndexChanged. _updatingData is cleared only for that assignment, so the
            // handler reacts exactly once to the default selection. With an empty list the
            // selection is simply cleared.
            _updatingData = true;
            try
            {
                // DropDownList stops free typing, so SelectedValue always belongs to a listed
                // item. SelectSms relies on that when it casts the value.
                if (cboRecipient.DropDownStyle != ComboBoxStyle.DropDownList)
                {
                    cboRecipient.DropDownStyle = ComboBoxStyle.DropDownList;
                }

                LoadCboRecipient(ref cboRecipient);

                if (cboRecipient.Items.Count > 0)
                {
                    cboRecipient.SelectedIndex = -1;
                    _updatingData = false;
                    cboRecipient.SelectedIndex = 0;
                    _updatingData = true;
                }
                else if (cboRecipient.SelectedIndex != -1)
                {
                    cboRecipient.SelectedIndex = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = _oldUpdatingData;
            }
        }
        //---------------------------------------------------------------------
        public static void LoadCboRecipient(ref OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<CboItemOpus> _list = new List<CboItemOpus>();
            // Each SMS_Patient member becomes one item whose ID is its numeric value. All uses the
            // shared "All" text. The others look up a resource named after the member: Active, for
            // example, reads key frmSMSListSent_Recipient_Active. If that resource is missing, the
            // bare member name is shown and a trace warning is written.
            foreach (int enumVal in Enum.GetValues(typeof(SMS_Patient)))
            {
                int _id = enumVal;
                string _displayedName = "";
                string _enumName = Enum.GetName(typeof(SMS_Patient), enumVal);
                if (_id != (int)SMS_Patient.All)
                {
                    string _resourceStringName = "frmSMSListSent_Recipient_" + _enumName;
                    string _resStr = UI.Main.Properties.Resources.ResourceManager.GetString(_resourceStringName);
                    if (_resStr != null)
                    {
                        _displayedName = _resStr;
                    }
                    else
                    {
                        Trace.WriteLine(String.Format("Warning: ResourceString '{0}' is missing!", _resourceStringName));
                        _displayedName = _enumName;
                    }
                }
                else
                {
                    _displayedName = UI.General.Properties.Resources.ResText_All_;
                }

                CboItemOpus _item = new CboItemOpus(_id, _displayedName);
                _list.Add(_item);
            }

            // Binding through DataSource with DisplayedName and ID makes SelectedValue return the
            // int ID, which SelectSms casts back to SMS_Patient.
            cbo.DataSource = _list;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }
        //---------------------------------------------------------------------
        private void FillBusinessCombo()
        {
            bool _oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboBusiness.DropDownStyle != ComboBoxStyle.DropDownList)
                {
                    cboBusiness.DropDownStyle = ComboBoxStyle.DropDownList;
                }

                // Same fill pattern as the recipient combo: one default selection is let through,
                // and it refills the employee list through the business handler.
                LoadComboBox.LoadCboBusiness(ref cboBusiness, true, false, false);

                if (cboBusiness.Items.Count > 0)
                {
                    cboBusiness.SelectedIndex = -1;
                    _updatingData = false;
                    cboBusiness.SelectedIndex = 0;
                    _updatingData = true;
                }
                else if (cboBusiness.SelectedIndex != -1)
                {
                    cboBusiness.SelectedIndex = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = _oldUpdatingData;
            }
        }
        //---------------------------------------------------------------------
        private void FillEmployeeCombo()
        {
            bool _oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboEmployee.DropDownStyle != ComboBoxStyle.DropDownList)
                {
                    cboEmployee.DropDownStyle = ComboBoxStyle.DropDownList;
                }

                // Employees are loaded for the selected business ID. The cast throws when no
                // business is selected, and the catch reports it through HandleError.
                int _businessID = (int)cboBusiness.SelectedValue;
                if (_businessID == 0)
                {
                    _businessID = 0;
                }

                LoadComboBox.LoadCboEmployee(ref cboEmployee, _businessID, true, false, false, false);

                if (cboEmployee.Items.Count > 0)
                {
                    cboEmployee.SelectedIndex = -1;
                    _updatingData = false;
                    cboEmployee.SelectedIndex = 0;
                    _updatingData = true;
                }
                else if (cboEmployee.SelectedIndex != -1)
                {
                    cboEmployee.SelectedIndex = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = _oldUpdatingData;
            }
        }
        //---------------------------------------------------------------------
        private void FillSmsTypeCombo()
        {
            // Same fill pattern as the other combos; the type handler only moves focus to Select.
            bool _oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboSmsType.DropDownStyle != ComboBoxStyle.DropDownList)
                {
                    cboSmsType.DropDownStyle = ComboBoxStyle.DropDownList;
                }

                LoadCboSmsType(ref cboSmsType);

                if (cboSmsType.Items.Count > 0)
                {
                    cboSmsType.SelectedIndex = -1;
                    _updatingData = false;
                    cboSmsType.SelectedIndex = 0;
                    _updatingData = true;
                }
                else if (cboSmsType.SelectedIndex != -1)
                {
                    cboSmsType.SelectedIndex = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = _oldUpdatingData;
            }
        }
        //---------------------------------------------------------------------
        public static void LoadCboSmsType(ref OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<CboItemOpus> _list = new List<CboItemOpus>();
            // Walks every integer from NONE up to the highest SMS_Type value and keeps only those
            // that name a member, so gaps are skipped. With members at 0, 1 and 3, the items would
            // be 0, 1 and 3. NONE becomes the "All" entry, and every other member shows "short -
            // long" text.
            for (int enumVal = (int)SMS_Type.NONE; enumVal <= System.Linq.Enumerable.Max((int[])Enum.GetValues(typeof(SMS_Type))); enumVal++)
            {
                SMS_Type _smsType = (SMS_Type)enumVal;

                string _displayedName = "";
                string _enumName = Enum.GetName(typeof(SMS_Type), enumVal);
                if (_enumName != null)
                {
                    if (_smsType != SMS_Type.NONE)
                    {
                        string _txt = SMS.GetTypeText(_smsType);
                        string _shortTxt = SMS.GetShortTypeText(_smsType);

                        _displayedName = string.Format("{0} - {1}", _shortTxt, _txt);
                    }
                    else
                    {
                        _displayedName = UI.General.Properties.Resources.ResText_All_;
                    }

                    CboItemOpus _item = new CboItemOpus(enumVal, _displayedName);
                    _list.Add(_item);
                }
            }

            cbo.DataSource = _list;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }
        //---------------------------------------------------------------------
        private void FillSmsStatusCombo()
        {
            // Same fill pattern as the other combos; the status handler only moves focus to
            // Select.
            bool _oldUpdatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboSmsStatus.DropDownStyle != ComboBoxStyle.DropDownList)
                {
                    cboSmsStatus.DropDownStyle = ComboBoxStyle.DropDownList;
                }

                LoadCboSmsStatus(ref cboSmsStatus);

                if (cboSmsStatus.Items.Count > 0)
                {
                    cboSmsStatus.SelectedIndex = -1;
                    _updatingData = false;
                    cboSmsStatus.SelectedIndex = 0;
                    _updatingData = true;
                }
                else if (cboSmsStatus.SelectedIndex != -1)
                {
                    cboSmsStatus.SelectedIndex = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                _updatingData = _oldUpdatingData;
            }
        }
        //---------------------------------------------------------------------
        public static void LoadCboSmsStatus(ref OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<CboItemOpus> _list = new List<CboItemOpus>();
            // Walks from -1 through NONE_CONFIRMED and skips IN_QUEUE, NONE and every number that
            // names no member. A member at -1 becomes the "All" entry, so choosing "All" yields ID
            // -1, not NONE. All other kept members show "short - long" text.
            for (int enumVal = -1; enumVal <= (int)SMS_Status.NONE_CONFIRMED; enumVal++)
            {
                SMS_Status _status = (SMS_Status)enumVal;

                if (_status == SMS_Status.IN_QUEUE) continue;

                string _displayedName = "";
                string _enumName = Enum.GetName(typeof(SMS_Status), enumVal);
                if (_enumName != null)
                {
                    if (_status != SMS_Status.NONE)
                    {
                        if (enumVal != -1)
                        {
                            string _txt = SMS.GetStatusText(_status);
                            string _shortTxt = SMS.GetShortStatusText(_status);

                            _displayedName = String.Format("{0} - {1}", _shortTxt, _txt);
                        }
                        else
                        {
                            _displayedName = UI.General.Properties.Resources.ResText_All_;
                        }

                        CboItemOpus _item = new CboItemOpus(enumVal, _displayedName);
                        _list.Add(_item);
                    }
                }
            }

            cbo.DataSource = _list;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }
        #endregion

        #region Select
        //---------------------------------------------------------------------
        private void SelectSms()
        {
            Cursor _oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal _app = OpusGlobal.Instance();

                // Localize database filter variables from fields
                SMS_Patient _recipient = SMS_Patient.All;
                System.Nullable<int> _customerID = null;
                System.Nullable<int> _businessID = null;
                System.Nullable<int> _employeeID = null;
                System.Nullable<SMS_Type> _type = null;
                System.Nullable<SMS_Status> _status = null;
                DateTime _createdFrom = DateTime.MinValue;
                DateTime _createdTo = DateTime.MaxValue;
                DateTime _sendsFrom = DateTime.MinValue;
                DateTime _sendsTo = DateTime.MaxValue;
                DateTime _sentFrom = DateTime.MinValue;
                DateTime _sentTo = DateTime.MaxValue;
                DateTime _repliedFrom = DateTime.MinValue;
                DateTime _repliedTo = DateTime.MaxValue;

                // Recipient becomes the customer filter. All sends null. Active sends the active
                // customer's ActorID; when no customer is active (ID 0), it sends the negated enum
                // value, as IsPatient and NoPatient always do. A negative ID therefore stands for
                // a recipient choice rather than a patient.
                _recipient = (SMS_Patient)this.cboRecipient.SelectedValue;
                switch (_recipient)
                {
                    case SMS_Patient.All:
                        _customerID = null;
                        break;

                    case SMS_Patient.Active:
                        {
                            int _id = _app.ActiveCustomer.ActorID;
                            if (_id != 0)
                            {
                                _customerID = _id;
                            }
                            else
                            {
                                _customerID = -(int)_recipient;
                            }
                        }
                        break;

                    case SMS_Patient.IsPatient:
                        _customerID = -(int)_recipient;
                        break;

                    case SMS_Patient.NoPatient:
                        _customerID = -(int)_recipient;
                        break;

                    default:
                        break;
                }

                // A boxed int or null converts to int?. The value 0 is sent as null, so it does
                // not restrict the query.
                _businessID = (int?)this.cboBusiness.SelectedValue;
                if (_businessID == 0)
                {
                    _businessID = null;
                }

                _employeeID = (int?)this.cboEmployee.SelectedValue;
                if (_employeeID == 0)
                {
                    _employeeID = null;
                }

                // The boxed int ID unboxes directly as SMS_Type because the enum shares int as its
                // underlying type. NONE, the "All" entry of the type list, becomes null.
                _type = (SMS_Type)this.cboSmsType.SelectedValue;
                if (_type == SMS_Type.NONE)
                {
                    _type = null;
                }

                // Only NONE becomes null, and LoadCboSmsStatus never lists NONE. The "All" entry
                // of the status list therefore reaches the service as -1.
                _status = (SMS_Status)(int)this.cboSmsStatus.SelectedValue;
                if (_status == SMS_Status.NONE)
                {
                    _status = null;
                }

                // Each date range is used only when its box is checked. Unchecked ranges keep
                // MinValue to MaxValue.
                if (this.chkCreated.Checked)
                {
                    _createdFrom = this.dtmFrom_Created.Value;
                    _createdTo = this.dtmTo_Created.Value;
                }
                if (this.chkSends.Checked)
                {
                    _sendsFrom = this.dtmFrom_Scheduled.Value;
                    _sendsTo = this.dtmTo_Scheduled.Value;
                }
                if (this.chkSent.Checked)
                {
                    _sentFrom = this.dtmFrom_Sent.Value;
                    _sentTo = this.dtmTo_Sent.Value;
                }
                if (this.chkReplied.Checked)
                {
                    _repliedFrom = this.dtmFrom_Replied.Value;
                    _repliedTo = this.dtmTo_Replied.Value;
                }

                // The result replaces the kept DataSet, so any unsaved change in the previous one
                // is dropped. FillSMSList then rebuilds the grid from it.
                _dsSMSSent = _app.MainWebService.GetSMSListSent(
                    _businessID, _employeeID, _customerID,                  // Variables for employee and patient
                    (int?)_type, (short?)_status,                           // Variables for type and status
                    _createdFrom, _createdTo,                               // Variables for created
                    _sendsFrom, _sendsTo,                                   // Variables for scheduled
                    _sentFrom, _sentTo,                                     // Variables for sent
                    _repliedFrom, _repliedTo                                // Variables for received
                );

                FillSMSList();

            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = _oldCursor;
            }
        }
        //---------------------------------------------------------------------
        private void FillSMSList()
        {
            try
            {
                DataTable _dt = null;
                if (_dsSMSSent != null)
                {
                    _dt = _dsSMSSent.Tables["SMSSent"];
                    if (_dt != null)
                    {
                        this.dgvSMSList.DataSource = null;
                        this.dgvSMSList.Rows.Clear();

                        // With AutoGenerateColumns off, the grid shows only the designer columns.
                        // Each of these binds through DataPropertyName to the same-named column in
                        // _dt2.
                        this.dgvSMSList.AutoGenerateColumns = false;

                        // The grid is bound to a new table with one object column per grid column,
                        // named after it. Raw enums, ints and dates therefore reach CellFormatting
                        // unconverted, and the "g" formats of the date columns apply.
                        DataTable _dt2 = new DataTable("DataGridViewRow");
                        foreach (DataGridViewColumn _dgvColumn in this.dgvSMSList.Columns)
                        {
                            _dt2.Columns.Add(_dgvColumn.Name, typeof(object));
                            _dgvColumn.DataPropertyName = _dgvColumn.Name;

                            _dgvColumn.ValueType = typeof(object);
                        }
                    
                        // An empty filter makes DataTable.Select return every row.
                        string _filter = GetFilter();
                        DataRow[] _rows = _dt.Select(_filter);

                        // Rows are added from last to first, so the grid shows them in reverse of
                        // the service's order: rows A, B, C appear as C, B, A.
                        for (int _iRow = _rows.Length - 1; _iRow >= 0 ; _iRow--)
                        {
                            DataRow _row = _rows[_iRow];
                            int _smsSentID = (int)_row["SMSSentID"];
                            string _mobileNo = (_row["MobileNo"] != DBNull.Value) ? (string)_row["MobileNo"] : "";
                            int? _employeeNo = (_row["EmployeeNo"] != DBNull.Value) ? (int?)_row["EmployeeNo"] : null;
                            int? _businessID = (_row["Business_ID"] != DBNull.Value) ? (int?)_row["Business_ID"] : null;
                            int? _patientID = (_row["Patient_ID"] != DBNull.Value) ? (int?)_row["Patient_ID"] : null;
                            int? _patientNo = (_row["PatientNo"] != DBNull.Value) ? (int?)_row["PatientNo"] : null;
                            int? _userID = (_row["User_ID"] != DBNull.Value) ? (int?)_row["User_ID"] : null;
                            string _lastName = (_row["LastName"] != DBNull.Value) ? (string)_row["LastName"] : "";
                            string _firstName = (_row["FirstName"] != DBNull.Value) ? (string)_row["FirstName"] : "";
                            DateTime? _appointment = (_row["Appointment"] != DBNull.Value) ? (DateTime?)_row["Appointment"] : null;
                            // RequiresReply and Status arrive as short and are cast through short
                            // to their enums, while Type is unboxed directly. Missing values fall
                            // back to None and NONE.
                            SMS_RequireReply _requireReply = (_row["RequiresReply"] != DBNull.Value) ? (SMS_RequireReply)(short)_row["RequiresReply"] : SMS_RequireReply.None;
                            SMS_Type _type = (_row["Type"] != DBNull.Value) ? (SMS_Type)_row["Type"] : SMS_Type.NONE;
                            SMS_Status _status = (_row["Status"] != DBNull.Value) ? (SMS_Status)(short)_row["Status"] : SMS_Status.NONE;
                            string _text = (_row["Message"] != DBNull.Value) ? ((string)_row["Message"]).Trim() : "";
                            DateTime? _created = (_row["Created"] != DBNull.Value) ? (DateTime?)_row["Created"] : null;
                            DateTime? _scheduled = (_row["Scheduled"] != DBNull.Value) ? (DateTime?)_row["Scheduled"] : null;
                            DateTime? _sent = (_row["Sent"] != DBNull.Value) ? (DateTime?)_row["Sent"] : null;
                            DateTime? _received = (_row["Received"] != DBNull.Value) ? (DateTime?)_row["Received"] : null;
                            DateTime? _expire = (_row["Expire"] != DBNull.Value) ? (DateTime?)_row["Expire"] : null;
                            long? _externalId = (_row["ExternalID"] != DBNull.Value) ? (long?)_row["ExternalID"] : null;
                            // OpusConvertDBNull turns the AddressProtection column into a byte,
                            // which decides how the mobile number, message and names are shown.
                            byte _addressProtection = OpusConvertDBNull.NullToByte(_row["AddressProtection"]);

                            // Handle Address protection
                            _mobileNo = AddressProtection.GetProtectedOtherInfo(_mobileNo, _addressProtection);
                            // The message passes through the same protection as the mobile number.
                            // The names are copied to locals that GetPatientNamesReverseOrder may
                            // rewrite. Raw values stay in _dsSMSSent, which Open and the menu
                            // actions read only after AddressProtectionLogin.
                            _text = AddressProtection.GetProtectedOtherInfo(_text, _addressProtection);
                            string lastName = _lastName;
                            string firstName = _firstName;
                            AddressProtection.GetPatientNamesReverseOrder(ref firstName, ref lastName, _addressProtection);

                            // The array order must match the designer's column order, because
                            // Rows.Add fills _dt2 by position and _dt2 columns were created in
                            // grid column order. Inserting a grid column without inserting its
                            // value here shifts every later value into the wrong column.
                            object[] _values = new object[] { 
                                _smsSentID,
                                _businessID,
                                _patientID,
                                _employeeNo,
                                _mobileNo,
                                _patientNo,
                                lastName,
                                firstName,
                                _appointment,
                                _requireReply,
                                _type,
                                _status,
                                _created,
                                _scheduled,
                                _sent,
                                _received,
                                _expire,
                                _text,
                                _externalId
                            };

                            _dt2.Rows.Add(_values);
                        }

                        this.dgvSMSList.DataSource = _dt2;

                        // The grid is enabled based on the source table's row count, not on the
                        // rows shown after filtering.
                        this.dgvSMSList.Enabled = (_dt.Rows.Count > 0);
                        // If binding left a row selected, it is unselected. The Delete button then
                        // follows through SelectionChanged.
                        if (this.dgvSMSList.SelectedRows.Count > 0)
                        {
                            this.dgvSMSList.SelectedRows[0].Selected = false;
                        }
                    }
                    else
                    {
                        this.dgvSMSList.DataSource = null;
                        this.dgvSMSList.Rows.Clear();
                    }
                }
                else
                {
                    this.dgvSMSList.DataSource = null;
                    this.dgvSMSList.Rows.Clear();
                }

                // The count shown equals the grid's rows, and AllowUserToAddRows is false, so no
                // blank new row is counted. On error the count box is emptied.
                this.txtNumberOf.Text = this.dgvSMSList.Rows.Count.ToString();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);

                this.txtNumberOf.Text = "";
            }
        }
        //---------------------------------------------------------------------
        private string GetFilter()
        {
            // The filter is applied to the rows received from the service, before they are copied
            // into the grid.
            string _filter = "";

            return _filter;
        }
        #endregion

        #region Grid item access
        //---------------------------------------------------------------------
        private int GetSmsSentID(int rowIndex)
        {
            // Returns -1 when the index is past the last row. A negative index makes the indexer
            // throw; that is traced and reported and also yields -1. The cast to int holds because
            // FillSMSList stores the ID as a boxed int.
            int _smsSentID = -1;

            try
            {
                if (rowIndex < dgvSMSList.Rows.Count)
                {
                    DataGridViewCell _cell = dgvSMSList[this.colSMSID.Name, rowIndex];
                    if (_cell != null)
                    {
                        _smsSentID = (int)_cell.Value;
                    }
                    else
                    {
                        _smsSentID = -1;
                    }
                }
                else
                {
                    _smsSentID = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);

                _smsSentID = -1;
            }

            return _smsSentID;
        }
        //---------------------------------------------------------------------
        private int GetSmsRowIndex(int smsSentID)
        {
            // Finds the grid position of an SMS by scanning rows through GetDataGridViewRow, so
            // the cost grows with the row count. Returns -1 when the ID is not shown.
            int _rowIndex = -1;

            try
            {
                DataGridViewRow _row = GetDataGridViewRow(smsSentID);
                if (_row != null)
                {
                    _rowIndex = _row.Index;
                }
                else
                {
                    _rowIndex = -1;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);

                _rowIndex = -1;
            }

            return _rowIndex;
        }
        //---------------------------------------------------------------------
        private System.Nullable<int> GetSmsPatientID(int smsSentID)
        {
            // Reads Patient_ID from the kept DataSet, not from the grid. Both 0 and DBNull give
            // null, as does a missing row or an error.
            System.Nullable<int> patientId = null;

            try
            {
                DataRow _row = GetDataRow(smsSentID);
                if (_row != null)
                {
                    patientId = (_row["Patient_ID"] != DBNull.Value) ? (int?)_row["Patient_ID"] : null;
                    if (patientId == 0 )
                    {
                        patientId = null;
                    }
                }
                else
                {
                    patientId = null;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);

                patientId = null;
            }

            return patientId;
        }
        //---------------------------------------------------------------------
        private void SelectPatient(System.Nullable<int> patientID)
        {
            try
            {
                // Null and 0 are ignored. Otherwise the active customer is changed without asking
                // for confirmation, and a stored setting decides whether the patient remark is
                // shown.
                if (patientID.HasValue)
                {
                    if (patientID.Value != 0)
                    {
                        OpusGlobal _app = OpusGlobal.Instance();

                        OpusSetting _setting = new OpusSetting(false);
                        bool showRemark = (bool)_setting.GetSetting(3000, 27);

                        bool askConfirm = false;
                        _app.ChangeActiveCustomer(this, patientID.Value, showRemark, askConfirm, false);
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }
        //---------------------------------------------------------------------
        private DataRow GetDataRow(int smsSentID)
        {
            // Returns the first row of the kept SMSSent table with the given ID, or null. Null is
            // also returned before the first Select and after a reported error.
            DataRow _row = null;

            try
            {
                if (_dsSMSSent != null)
                {
                    DataTable _dt = _dsSMSSent.Tables["SMSSent"];
                    if (_dt != null)
                    {
                        string _filter = String.Format("SMSSentID = {0}", smsSentID);
                        DataRow[] _rows = _dt.Select(_filter);
                        if (_rows.Length > 0)
                        {
                            _row = _rows[0];
                        }
                        else
                        {
                            _row = null;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }

            return _row;
        }
        //---------------------------------------------------------------------
        private DataGridViewRow GetDataGridViewRow(int smsSentID)
        {
            // Compares each grid row's ID from GetSmsSentID and stops at the first match. Returns
            // null when no row matches.
            DataGridViewRow _retRow = null;

            try
            {
                if (dgvSMSList != null)
                {
                    foreach (DataGridViewRow _row in dgvSMSList.Rows)
                    {
                        int _id = GetSmsSentID(_row.Index);
                        if (_id == smsSentID)
                        {
                            _retRow = _row;
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }

            return _retRow;
        }
        #endregion

        #region Database access
        //---------------------------------------------------------------------
        private void Delete()
        {
            // A single selected row follows the same path as the menu delete. With several rows,
            // the code and the confirmation are asked once for the whole batch.
            OpusGlobal _app = OpusGlobal.Instance();

            DataGridViewSelectedRowCollection _rows = this.dgvSMSList.SelectedRows;
            if (_rows.Count != 0)
            {
                if (_rows.Count == 1)
                {
                    // Delete(id, true) updates the button state itself, so this path returns
                    // early.
                    DataGridViewRow _row = _rows[0];
                    int _smsSentID = GetSmsSentID(_row.Index);

                    Delete(_smsSentID, true);
                    return;
                }
                else
                {
                    // Check whether the user is allowed to delete first
                    string _instruction = String.Format("{0} {1}", UI.Main.Properties.Resources.frmSMSListSent_DeleteMessage, _app.ActiveBusiness.BLID * 6);
                    // The multi-row path asks for the day's code before confirming. The prompt
                    // shows a number tied to the active business, and the expected code is derived
                    // from today's date and that business, so it changes daily. Empty, non-numeric
                    // or unequal input stops the whole delete.
                    double _code = System.DateTime.Today.ToOADate() * (_app.ActiveBusiness.BLID * 6);
                    string _input = UI.General.UserMessage.InputBox(this
                                                                    , UI.Main.Properties.Resources.frmPatientBase_Todays_code
                                                                    , _instruction, "", HorizontalAlignment.Left, 160);
                    double _inputCode;
                    if (_input.Length == 0 || !double.TryParse(_input, out _inputCode) || _code != _inputCode)
                    {
                        UI.General.UserMessage.ShowError(UI.Main.Properties.Resources.frmSMSListSent_DeleteMessage_WrongCode);
                        return;
                    }

                    // The confirmation names how many rows are selected; answering anything but
                    // Yes deletes nothing.
                    string _message = String.Format(this._resDeleteMultipleSMS, _rows.Count);
                    if (UI.General.UserMessage.ShowWarningQuestion(this, _message) == DialogResult.Yes)
                    {
                        // The IDs are collected before deleting, because each successful Delete
                        // calls SelectSms. That rebinds the grid and replaces the selected-rows
                        // collection being read.
                        List<int> _smsSentIDs = new List<int>();
                        foreach (DataGridViewRow _row in _rows)
                        {
                            int _smsSentID = GetSmsSentID(_row.Index);
                            _smsSentIDs.Add(_smsSentID);
                        }

                        // Each delete runs without its own question or code, and the loop stops at
                        // the first failure. Rows deleted before that point stay saved.
                        foreach (int _smsSentID in _smsSentIDs)
                        {
                            if (!Delete(_smsSentID, false))
                            {
                                break;
                            }
                        }
                    }
                }

                SetDeleteEnabled();
            }
        }
        //---------------------------------------------------------------------
        private bool Delete(int smsSentID, bool showWarning)
        {
            // Returns true only when the row was marked deleted in the kept DataSet, saved and the
            // list reloaded. An ID of -1, a declined confirmation or a wrong code returns false.
            bool _retval = false;
            Cursor _oldCursor = Cursor.Current;
            try
            {
                OpusGlobal _app = OpusGlobal.Instance();

                if (smsSentID != -1)
                {
                    // The grid row supplies the already protected mobile number and text for the
                    // question. If the ID is not in the grid, the index is -1 and the indexer
                    // throws into the catch below.
                    int _rowIndexDGV = GetSmsRowIndex(smsSentID);

                    string _mobileNo = (dgvSMSList[this.colMobileNo.Name, _rowIndexDGV].Value != DBNull.Value)
                        ? (string)dgvSMSList[this.colMobileNo.Name, _rowIndexDGV].Value
                        : "n/a";

                    string _text = (dgvSMSList[this.colMessage.Name, _rowIndexDGV].Value != DBNull.Value)
                        ? (string)dgvSMSList[this.colMessage.Name, _rowIndexDGV].Value
                        : "";

                    // Create confirm message
                    string _smsSentIDStr = string.Format("[{0}]: ", smsSentID);
                    // Texts of 20 characters or fewer are quoted whole. A longer text is cut at
                    // the first space, period, comma or backslash found from index 19 up to its
                    // second-to-last character, when that marker lies before index 30; otherwise
                    // after 20 characters. "..." is then appended. A 40-character text whose first
                    // marker is at index 24 gives its first 24 characters plus "..."; with the
                    // marker at 35, the first 20 are used.
                    string _message = "";
                    if (_text != "")
                    {
                        if (_text.Length <= 20)
                        {
                            _message = string.Format(this._resDeleteSMS, _text);
                        }
                        else
                        {
                            char[] _endMarkers = { ' ', '.', ',', '\\' };

                            int pos = _text.IndexOfAny(_endMarkers, 19, _text.Length - 20);
                            string _subText = "";
                            if ((pos != -1) && (pos < 30))
                            {
                                _subText = _text.Substring(0, Math.Min(pos, _text.Length));
                            }
                            else
                            {
                                _subText = _text.Substring(0, 20);
                            }

                            _message += string.Format(this._resDeleteSMS, _subText + "...");
                        }
                    }
                    else
                    {
                        // An empty message makes the question name the mobile number instead.
                        _message = string.Format(this._resDeleteSMS, _mobileNo);
                    }

                    DialogResult result = DialogResult.None;
                    // Without a warning, as in the multi-row path, the answer counts as Yes.
                    if (showWarning)
                    {
                        result = UI.General.UserMessage.ShowWarningQuestion(this, _message);
                    }
                    else
                    {
                        result = System.Windows.Forms.DialogResult.Yes;
                    }

                    if (result == DialogResult.Yes)
                    {
                        // Only a single confirmed delete asks for the code here; a multiple delete
                        // has asked for it once already.
                        if (showWarning)
                        {
                            // Check whether the user is allowed to delete first
                            string _instruction2 = String.Format("{0} {1}", UI.Main.Properties.Resources.frmSMSListSent_DeleteMessage, _app.ActiveBusiness.BLID * 6);
                            // This is the same day's code check as the multi-row path, asked here
                            // after the confirmation. An empty or wrong code shows an error and
                            // returns false before anything changes.
                            double _code2 = System.DateTime.Today.ToOADate() * (_app.ActiveBusiness.BLID * 6);
                            string _input2 = UI.General.UserMessage.InputBox(this
                                                                            , UI.Main.Properties.Resources.frmPatientBase_Todays_code
                                                                            , _instruction2, "", System.Windows.Forms.HorizontalAlignment.Left, 160);
                            if (_input2.Length == 0 || _code2 != double.Parse(_input2))
                            {
                                UI.General.UserMessage.ShowError(UI.Main.Properties.Resources.frmSMSListSent_DeleteMessage_WrongCode);
                                return false;
                            }
                        }

                        // The wait cursor starts only here, after all dialogs have closed.
                        Cursor.Current = Cursors.WaitCursor;

                        // Delete row
                        if (_dsSMSSent != null)
                        {
                            DataTable _dt = _dsSMSSent.Tables["SMSSent"];
                            if (_dt != null)
                            {
                                string _filter = String.Format("SMSSentID = {0}", smsSentID);
                                DataRow[] _rows = _dt.Select(_filter);
                                if (_rows.Length > 0)
                                {
                                    // The row is only marked Deleted in the kept DataSet.
                                    // Save(true) then sends that change, and on success SelectSms
                                    // reloads and replaces _dsSMSSent.
                                    _rows[0].Delete();

                                    // Save and refresh list
                                    if (Save(true))
                                    {
                                        this.SelectSms();
                                        _retval = true;
                                    }
                                    else
                                    {
                                        // Save ran silently, so this is the only message the user
                                        // sees for a failed save.
                                        UI.General.UserMessage.ShowError(this, _resDeleteFailed);
                                    }
                                }
                                else
                                {
                                    UI.General.UserMessage.ShowError(this, _resDeleteFailed);
                                }
                            }
                            else
                            {
                                UI.General.UserMessage.ShowError(this, _resDeleteFailed);
                            }
                        }
                        else
                        {
                            UI.General.UserMessage.ShowError(this, _resDeleteFailed);
                        }
                    }
                }

                // The button state is refreshed whether the delete ran, was declined or skipped.
                this.SetDeleteEnabled();
            }
            catch (System.Data.SqlClient.SqlException ex1)
            {
                Trace.WriteLine(String.Format("Exception: '{0}' [{1}]", ex1.Message, ex1.Number));
                // Any exception rejects every pending change in the kept DataSet and reloads the
                // list before the error is shown.
                Undo();
                UI.General.UserMessage.ShowError(this, _resDeleteFailed);
            }
            catch (Exception ex)
            {
                Trace.WriteLine(String.Format("Exception: '{0}'", ex.Message));
                Undo();
                UI.General.UserMessage.ShowError(this, _resDeleteFailed);
            }
            finally
            {
                Cursor.Current = _oldCursor;
            }

            return _retval;
        }
        //---------------------------------------------------------------------
        private void Open(int smsSentID)
        {
            // Builds a DataSMS from the kept row, using 0, "", DateTime.MinValue and -1 for
            // missing values, and shows it in frmSMS as a modal dialog. Nothing is written back
            // here. Access is checked through AddressProtectionLogin once the row is found, and
            // errors are only traced, never shown.
            Cursor _oldCursor = Cursor.Current;
            try
            {
                OpusGlobal _app = OpusGlobal.Instance();
                if (smsSentID != -1)
                {
                    DataSMS _sms = null;
                    DataRow _row = GetDataRow(smsSentID);
                    if (_row != null)
                    {
                        if (!AddressProtectionLogin(smsSentID))
                            return;

                        int _employeeID = (_row["Employee_ID"] != DBNull.Value) ? (int)_row["Employee_ID"] : 0;
                        int _businessID = (_row["Business_ID"] != DBNull.Value) ? (int)_row["Business_ID"] : 0;
                        int _customerID = (_row["Patient_ID"] != DBNull.Value) ? (int)_row["Patient_ID"] : 0;
                        int _userID = (_row["User_ID"] != DBNull.Value) ? (int)_row["User_ID"] : 0;
                        int _bookingID = (_row["Booking_ID"] != DBNull.Value) ? (int)_row["Booking_ID"] : 0;
                        string _mobileNo = (_row["MobileNo"] != DBNull.Value) ? (string)_row["MobileNo"] : "";
                        string _lastName = (_row["LastName"] != DBNull.Value) ? (string)_row["LastName"] : "";
                        string _firstName = (_row["FirstName"] != DBNull.Value) ? (string)_row["FirstName"] : "";
                        DateTime _appointment = (_row["Appointment"] != DBNull.Value) ? (DateTime)_row["Appointment"] : DateTime.MinValue;
                        SMS_RequireReply _requireReply = (_row["RequiresReply"] != DBNull.Value) ? (SMS_RequireReply)(short)_row["RequiresReply"] : SMS_RequireReply.None;
                        SMS_Type _type = (_row["Type"] != DBNull.Value) ? (SMS_Type)_row["Type"] : SMS_Type.NONE;
                        SMS_Status _status = (_row["Status"] != DBNull.Value) ? (SMS_Status)(short)_row["Status"] : SMS_Status.NONE;
                        string _text = (_row["Message"] != DBNull.Value) ? ((string)_row["Message"]).Trim() : "";
                        DateTime _created = (_row["Created"] != DBNull.Value) ? (DateTime)_row["Created"] : DateTime.MinValue;
                        DateTime _scheduled = (_row["Scheduled"] != DBNull.Value) ? (DateTime)_row["Scheduled"] : DateTime.MinValue;
                        DateTime _sent = (_row["Sent"] != DBNull.Value) ? (DateTime)_row["Sent"] : DateTime.MinValue;
                        DateTime _received = (_row["Received"] != DBNull.Value) ? (DateTime)_row["Received"] : DateTime.MinValue;
                        DateTime _expire = (_row["Expire"] != DBNull.Value) ? (DateTime)_row["Expire"] : DateTime.MinValue;
                        long _externalId = (_row["ExternalID"] != DBNull.Value) ? (long)_row["ExternalID"] : -1;

                        _sms = new DataSMS();
                        // The SMS ID of the list row becomes the SMSID of the opened item.
                        _sms.SMSID = smsSentID;
                        _sms.SMSCustomer_ID = _customerID;
                        _sms.SMSBusiness_ID = _businessID;
                        _sms.SMSEmployee_ID = _employeeID;
                        _sms.SMSUser_ID = _userID;
                        _sms.SMSBookingID = _bookingID;
                        _sms.SMSText = _text;
                        _sms.SMSReceivers = _mobileNo;
                        _sms.SMSType = _type;
                        _sms.SMSCreated = _created;
                        _sms.SMSScheduled = _scheduled;
                        _sms.SMSRequiresReply = _requireReply;
                        _sms.SMSExpire = _expire;
                        _sms.SMSSent = _sent;
                        _sms.SMSReceived = _received;
                        _sms.SMSStatus = _status;
                        _sms.ExternalID = _externalId;
                        // The item starts clean, so the opened window begins with no unsaved
                        // change.
                        _sms.SMSDirty = false;

                        frmSMS _frmSms = new frmSMS(new ArrayList { _sms }, false);
                        _frmSms.ShowDialog();
                        _frmSms.Dispose();
                        // Refresh only repaints the form; the list is not fetched again.
                        this.Refresh();
                    }
                }
            }
            catch (System.Data.SqlClient.SqlException ex1)
            {
                Trace.WriteLine(String.Format("Exception: '{0}' [{1}]", ex1.Message, ex1.Number));
            }
            catch (Exception ex)
            {
                Trace.WriteLine(String.Format("Exception: '{0}'", ex.Message));
            }
            finally
            {
                Cursor.Current = _oldCursor;
            }
        }
        //---------------------------------------------------------------------
        private void Undo()
        {
            try
            {
                // RejectChanges restores rows marked deleted, then the list is reloaded from the
                // service. Any failure, including a null kept DataSet, shows the undo error.
                _dsSMSSent.RejectChanges();
                this.SelectSms();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                UI.General.UserMessage.ShowError(this, this._resUndoFailed);
            }
        }
        //---------------------------------------------------------------------
        private bool Save()
        {
            // The message-showing form of Save.
            return Save(false);
        }
        //---------------------------------------------------------------------
        private bool Save(bool silent)
        {
            // Sends only the changed rows, from GetChanges, through UpdateSMSSentToSource, then
            // merges the returned DataSet and accepts all changes. Having no changes counts as
            // success. A null result or an exception returns false and shows the save error unless
            // silent. _updatingData is set for the duration and left false afterwards.
            bool _retval = false;
            Cursor _oldCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            _updatingData = true;
            try
            {
                OpusGlobal _app = OpusGlobal.Instance();

                // A null kept DataSet throws here and ends in the catch, returning false.
                if (_dsSMSSent.HasChanges())
                {
                    DataSet _ds = _dsSMSSent.GetChanges();
                    DataSet _dsOut = _app.MainWebService.UpdateSMSSentToSource(_ds);

                    if (_dsOut != null)
                    {
                        _dsSMSSent.Merge(_dsOut);
                        _dsSMSSent.AcceptChanges();
                        _retval = true;
                    }
                    else
                    {
                        Trace.WriteLine(this._resSaveFailed);
                        if (!silent)
                        {
                            UI.General.UserMessage.ShowError(this, this._resSaveFailed);
                        }
                        _retval = false;
                    }
                }
                else
                {
                    _retval = true;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                if (!silent)
                {
                    UI.General.UserMessage.ShowError(this, this._resSaveFailed);
                }
                _retval = false;
            }
            finally
            {
                Cursor.Current = _oldCursor;
                _updatingData = false;
            }

            return _retval;
        }
        #endregion

        #region SMSRequireReply
        //---------------------------------------------------------------------
        private string ToShortString(SMS_RequireReply allowReply)
        {
            string _retStr = "";
            // The value is switched on its distance above None. 0 gives the None text, 1 the left
            // part of the No text, and 2 the left part of the Yes text. Any other value gives
            // "n/a" with the raw number, for example "n/a [9]" for a value of 9.
            switch ((int)allowReply - (int)SMS_RequireReply.None)
            {
                case 0:
                    _retStr = UI.General.Properties.Resources.ResText_None_;
                    break;
                case 1:
                    _retStr = OPUS.General.Functions.GetLeftText(UI.General.Properties.Resources.ResText_No);
                    break;
                case 2:
                    _retStr = OPUS.General.Functions.GetLeftText(UI.General.Properties.Resources.ResText_Yes);
                    break;
                default:
                    _retStr = "n/a";
                    _retStr += String.Format(" [{0}]", (int)allowReply);
                    break;
            }

            return _retStr;
        }
        #endregion

        #region Are ready / Set
        //---------------------------------------------------------------------
        private void SetDeleteEnabled()
        {
            try
            {
                OpusGlobal _app = OpusGlobal.Instance();

                // The button is enabled when at least one row is selected. Errors are only traced,
                // so the button keeps its last state.
                DataGridViewSelectedRowCollection _rows = this.dgvSMSList.SelectedRows;

                this.cmdDelete.Enabled = (_rows.Count > 0);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        //---------------------------------------------------------------------
        private void SetPermissions()
        {
      
        }
        #endregion

        #region Revised after translation function

        #region Translate
        //-------------------------------------------------------------------------
        public override void Translate()
        {
            // Called from the constructor. A failure at any assignment is traced and skips all the
            // assignments after it, which keep their designer texts, and the message fields may
            // stay empty. Some resources feed both a header and a tooltip through GetLeftText and
            // GetRightText.
            try
            {
                this.Text = UI.Main.Properties.Resources.frmSMSListSent_Text;
                this.grpSelection.Text = UI.Main.Properties.Resources.frmTreatmentList_grpSelection_Text;
                this.lblRecipient.Text = UI.General.Properties.Resources.ResText_Recipient + ":";
                this.lblBusiness.Text = UI.General.Properties.Resources.ResText_Business + ":";
                this.lblEmployee.Text = UI.General.Properties.Resources.ResText_Employee + ":";
                this.lblSmsType.Text = UI.General.Properties.Resources.ResText_Type + ":";
                this.lblSmsStatus.Text = UI.General.Properties.Resources.ResText_Status + ":";
                this.lblFrom.Text = UI.Main.Properties.Resources.frmSMSListSent_lblFrom_Text + ":";
                this.lblTo.Text = UI.Main.Properties.Resources.frmSMSListSent_lblTo_Text + ":";

                this.chkCreated.Text = UI.Main.Properties.Resources.ResText_SMSCreated;
                this.chkSends.Text = OPUS.General.Functions.GetLeftText(UI.Main.Properties.Resources.ResText_SMSSends);
                this.chkSent.Text = UI.Main.Properties.Resources.ResText_SMSSent;
                this.chkReplied.Text = UI.Main.Properties.Resources.ResText_SMSReplied;

                this.lblNumberOf.Text = UI.Main.Properties.Resources.frmSMSListSent_lblNumberOf_Text + ":";

                this.toolTip.SetToolTip(this.cmdDelete, UI.General.Properties.Resources.cmdDelete_Text);
                this.toolTip.SetToolTip(this.cmdPrint, UI.General.Properties.Resources.cmdPrint_Text);

                this.cmdSelect.Text = UI.General.Properties.Resources.cmdSelect_Text;
                this.cmdClose.Text = UI.General.Properties.Resources.cmdClose_Text;

                // These templates are used by Delete: the single one with the SMS text or number,
                // the multiple one with the row count.
                this._resDeleteSMS = UI.Main.Properties.Resources.frmSMSList_DeleteSMS;
                this._resDeleteMultipleSMS = UI.Main.Properties.Resources.frmSMSList_DeleteMultipleSMS;

                this._resSaveFailed = UI.General.Properties.Resources.ResText_SaveFailed;
                this._resDeleteFailed = UI.General.Properties.Resources.ResText_DeleteFailed;
                this._resUndoFailed = UI.General.Properties.Resources.ResText_UndoFailed;
                this.colEmployeeNo.HeaderText = UI.General.Properties.Resources.ResText_EmployeeShort;
                this.colEmployeeNo.ToolTipText = UI.General.Properties.Resources.ResText_EmployeeNo;
                this.colMobileNo.HeaderText = UI.General.Properties.Resources.ResText_Mobile;
                this.colPatientNo.HeaderText = UI.General.Properties.Resources.ResText_PatientNo;
                this.colPatientNo.ToolTipText = UI.General.Properties.Resources.ResText_PatientNumber;
                this.colLastName.HeaderText = UI.General.Properties.Resources.ResText_LastName;
                this.colFirstName.HeaderText = UI.General.Properties.Resources.ResText_FirstName;
                this.colAppointment.HeaderText = UI.Main.Properties.Resources.ResText_Appointment;
                this.colAllowReply.HeaderText = OPUS.General.Functions.GetLeftText(UI.Main.Properties.Resources.ResText_AllowReply);
                this.colAllowReply.ToolTipText = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_AllowReply);
                this.colType.HeaderText = UI.General.Properties.Resources.ResText_Type;
                this.colStatus.HeaderText = UI.General.Properties.Resources.ResText_Status;
                this.colCreated.HeaderText = UI.Main.Properties.Resources.ResText_SMSCreated;
                this.colSends.HeaderText = OPUS.General.Functions.GetLeftText(UI.Main.Properties.Resources.ResText_SMSSends);
                this.colSends.ToolTipText = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_SMSSends);
                this.colSent.HeaderText = UI.Main.Properties.Resources.ResText_SMSSent;
                this.colReplied.HeaderText = UI.Main.Properties.Resources.ResText_SMSReplied;
                this.colExpires.HeaderText = OPUS.General.Functions.GetLeftText(UI.Main.Properties.Resources.ResText_SMSExpires);
                this.colExpires.ToolTipText = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_SMSExpires);
                this.colMessage.HeaderText = UI.Main.Properties.Resources.ResText_Message;

                this.mnuSelectPatient.Text = UI.Main.Properties.Resources.frmSMSListSent_mnuSelectPatient_Text;
                this.mnuCreateSMSReminder.Text = UI.Main.Properties.Resources.frmSMSListSent_mnuCreateSMSReminder_Text;
                this.mnuSendSMSDirectly.Text = UI.Main.Properties.Resources.frmSMSListSent_mnuSendSMSDirectly_Text;
                this.mnuOpenSMS.Text = UI.Main.Properties.Resources.frmSMSListSent_mnuOpenSMS_Text;
                this.mnuDeleteSMS.Text = UI.Main.Properties.Resources.frmSMSList_mnuDeleteSMS_Text;
                this.mnuShowReply.Text = UI.Main.Properties.Resources.frmSMSListReceived_mnuShowReply_Text;
                this.mnuShowStatus.Text = UI.Main.Properties.Resources.frmSMSListSent_ShowStatus;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        #endregion

        #region Address Protection

        /// <summary>
        /// Guards actions that show or change unprotected SMS data. Returns false when the SMS is
        /// missing from the kept DataSet, and true without prompting when the row has no address
        /// protection. Otherwise it requires a successful address-protection login for the row's
        /// patient, and then writes an audit record before returning true.
        /// </summary>
        private bool AddressProtectionLogin(int smsSentID)
        {
            var row = GetDataRow(smsSentID);

            if (row == null) return false;

            byte addressProtection = (OpusConvertDBNull.NullToByte(row["AddressProtection"]));  
            if (!AddressProtection.HasAddressProtection(addressProtection))
                return true;

            var global = OpusGlobal.Instance();
            int patientId = (int)row["Patient_ID"];

            if (!global.AddressProtectionLogin(patientId))
                return false;

            // The audit record ties the active employee, the active business and the patient to a
            // data-access event at notice severity.
            global.AuditAddRecord(null, new OpusAuditEventArgs(global.ActiveEmployee.ActorID,
                                                               global.ActiveBusiness.ActorID,
                                                               patientId,
                                                               AuditTable.PATIENTS,
                                                               0, 0,
                                                               AuditType.DATAACCESS,
                                                               AuditEvent.GET_SPECIAL_ADDRESS_INFORMATION,
                                                               AuditSeverity.NOTICE,
                                                               "PatientID " + patientId.ToString() + " SMS info with code 6/7", false));

            return true;
        }

        #endregion
        #endregion
        #endregion

    }
}
