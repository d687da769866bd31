/*
 * Shows received SMS replies in a grid and lets the user mark them read or unread, change their
 * follow-up status and delete them. The list can be filtered by recipient kind, business,
 * employee, read state, follow-up status and optional replied and registered date ranges. Pressing
 * Select turns the filter controls into web service arguments, keeps the returned DataSet in
 * _dsSMSList, and FillSMSList copies its SMSReply table into a separate grid table with
 * address-protected values. Row edits change _dsSMSList and are sent back through Save; on success
 * the whole list is fetched again with SelectSms, so the grid is always rebuilt rather than
 * patched. The _updatingData flag mutes the combo change handlers while combos load, and
 * _lastContextMenuRowIndex carries the right-clicked row from the context-menu event to the menu
 * item handlers.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.UI.Main
{
    public partial class frmSMSListReceived : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Controls must exist before Translate sets their texts and tooltips, so
        /// InitializeComponent runs first.
        /// </summary>
        public frmSMSListReceived()
        {
            InitializeComponent();
            Translate();
            SetPermissions();
        }

        #region Initialization

        /// <summary>
        /// Resets the date filters and the detail panel, then loads the combos; the grid stays
        /// empty until Select is pressed. Any exception is traced and passed to HandleError, and
        /// the previous cursor is restored either way.
        /// </summary>
        private void frmSMSListReceived_Load(object sender, EventArgs e)
        {
            Cursor cursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                this.Clear();
                this.Initialize();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                Cursor.Current = cursor;
            }
        }

        private void frmSMSListReceived_Activated(object sender, EventArgs e)
        {
            cmdSelect.Focus();
        }


        /// <summary>
        /// F1 opens the help topic registered for this form through HelpActivator.
        /// </summary>
        private void frmSMSListReceived_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "134");
            }
        }

        /// <summary>
        /// Holds _updatingData true while resetting, saving the old value first so that a caller
        /// which already set it keeps that state afterwards.
        /// </summary>
        private void Clear()
        {
            bool updatingData = _updatingData;
            _updatingData = true;
            try
            {
                // Setting Checked to false raises no CheckedChanged when the box is already
                // unchecked, so each handler is called directly to make sure the date pickers end
                // up disabled to match.
                chkReplied.Checked = false;
                chkReplied_CheckedChanged(null, EventArgs.Empty);
                chkRegistered.Checked = false;
                chkRegistered_CheckedChanged(null, EventArgs.Empty);
                ClearSMSDetails();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }

        /// <summary>
        /// Empties the read-only detail fields below the grid; called before another reply is shown
        /// and whenever the form is reset.
        /// </summary>
        private void ClearSMSDetails()
        {
            txtPatientNo.Text = "";
            txtName.Text = "";
            txtMobile.Text = "";
            txtRegDate.Text = "";
            txtMessage.Text = "";
        }

        private void Initialize()
        {
            Cursor cursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal app = OpusGlobal.Instance();

                // The business combo must be filled before the employee combo, because
                // FillEmployeeCombo reads cboBusiness.SelectedValue to choose which employees to
                // load.
                FillSmsRecipientCombo();
                FillBusinessCombo();
                FillEmployeeCombo();
                FillSmsReadByUserCombo();
                FillSmsFollowUpStatusCombo();

                //fix up datagrid
                colSMSID.Visible = false;
                // The ID columns stay in the grid so GetSmsReplyID can read colSMSID, but they are
                // hidden from view; Message is set to fill whatever width the other columns leave.
                colBusinessID.Visible = false;
                colPatientID.Visible = false;
                colMessage.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

                cmdExcel.Visible = false;
                cmdPrint.Visible = false;

                // The grid is still empty here, so no row is selected and this leaves the delete
                // button disabled.
                SetDeleteEnabled();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                Cursor.Current = cursor;
            }
        }

        /// <summary>
        /// Loads the recipient combo and selects its first item. Each Fill...Combo method follows
        /// this pattern: _updatingData is forced true during loading so the SelectedIndexChanged
        /// handler ignores binding changes. The index is then set to -1, and to 0 with the flag
        /// briefly false.
        /// </summary>
        private void FillSmsRecipientCombo()
        {
            bool updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboSmsRecipient.DropDownStyle != ComboBoxStyle.DropDownList) cboSmsRecipient.DropDownStyle = ComboBoxStyle.DropDownList;

                LoadCboSmsRecipient(ref cboSmsRecipient);

                if (cboSmsRecipient.Items.Count > 0)
                {
                    // Going through -1 makes the move to 0 a real change, so SelectedIndexChanged
                    // fires once with its handler active; the flag is set true again straight
                    // after.
                    cboSmsRecipient.SelectedIndex = -1;
                    _updatingData = false;
                    cboSmsRecipient.SelectedIndex = 0;
                    _updatingData = true;
                }
                else
                {
                    // With no items, this makes sure nothing is selected, so SelectedValue is null
                    // rather than a leftover value.
                    if (cboSmsRecipient.SelectedIndex != -1) cboSmsRecipient.SelectedIndex = -1;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }

        /// <summary>
        /// Builds one combo item per SMS_Patient value, with the enum's integer as ID, so SelectSms
        /// can cast SelectedValue straight back to SMS_Patient. Value 0 gets the shared All text.
        /// Other values look up a resource named frmSMSListSent_Recipient_ plus the enum name; if
        /// that resource is missing, a trace warning is written and the bare enum name is shown.
        /// </summary>
        public static void LoadCboSmsRecipient(ref OPUS.UI.General.OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<OPUS.UI.General.CboItemOpus> items = new List<OPUS.UI.General.CboItemOpus>();
            foreach (int i in Enum.GetValues(typeof(OPUS.Main.SMS_Patient)))
            {
                int val = i;
                string itemName = "";
                string id = Enum.GetName(typeof(OPUS.Main.SMS_Patient), i);
                if (val != 0)
                {
                    string resId = "frmSMSListSent_Recipient_" + id;
                    string s = OPUS.UI.Main.Properties.Resources.ResourceManager.GetString(resId);
                    if (s != null)
                    {
                        itemName = s;
                    }
                    else
                    {
                        Trace.WriteLine(string.Format("Warning: ResourceString '{0}' is missing!", resId));
                        itemName = id;
                    }
                }
                else
                {
                    itemName = OPUS.UI.General.Properties.Resources.ResText_All_;
                }

                OPUS.UI.General.CboItemOpus item = new OPUS.UI.General.CboItemOpus(i, itemName);
                items.Add(item);
            }

            // Binding a list makes the combo display DisplayedName, while SelectedValue returns
            // the ID of the chosen item.
            cbo.DataSource = items;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        private void FillBusinessCombo()
        {
            bool updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboBusiness.DropDownStyle != ComboBoxStyle.DropDownList) cboBusiness.DropDownStyle = ComboBoxStyle.DropDownList;

                // SelectSms later treats a selected business value of 0 as all businesses and
                // sends null for it.
                OPUS.UI.General.LoadComboBox.LoadCboBusiness(ref cboBusiness, true, false, false);

                if (cboBusiness.Items.Count > 0)
                {
                    cboBusiness.SelectedIndex = -1;
                    _updatingData = false;
                    // With the flag false, this change reaches cboBusiness_SelectedIndexChanged,
                    // which refills the employee combo for the first business item.
                    cboBusiness.SelectedIndex = 0;
                    _updatingData = true;
                }
                else
                {
                    if (cboBusiness.SelectedIndex != -1) cboBusiness.SelectedIndex = -1;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }

        private void FillEmployeeCombo()
        {
            bool updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboEmployee.DropDownStyle != ComboBoxStyle.DropDownList) cboEmployee.DropDownStyle = ComboBoxStyle.DropDownList;

                // Unboxing throws when no business is selected; the catch below then reports the
                // error, and the employee combo is not reloaded.
                int businessId = (int)cboBusiness.SelectedValue; //0 = All
                if (businessId == 0) businessId = 0;
                OPUS.UI.General.LoadComboBox.LoadCboEmployee(ref cboEmployee, businessId, true, false, false, false);

                if (cboEmployee.Items.Count > 0)
                {
                    cboEmployee.SelectedIndex = -1;
                    _updatingData = false;
                    cboEmployee.SelectedIndex = 0;
                    _updatingData = true;
                }
                else
                {
                    if (cboEmployee.SelectedIndex != -1) cboEmployee.SelectedIndex = -1;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }

        /// <summary>
        /// Same load-and-select-first pattern as FillSmsRecipientCombo, applied to the read-state
        /// filter.
        /// </summary>
        private void FillSmsReadByUserCombo()
        {
            bool updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboSmsRead.DropDownStyle != ComboBoxStyle.DropDownList) cboSmsRead.DropDownStyle = ComboBoxStyle.DropDownList;

                LoadCboSmsReadByUser(ref cboSmsRead);

                if (cboSmsRead.Items.Count > 0)
                {
                    cboSmsRead.SelectedIndex = -1;
                    _updatingData = false;
                    cboSmsRead.SelectedIndex = 0;
                    _updatingData = true;
                }
                else
                {
                    if (cboSmsRead.SelectedIndex != -1) cboSmsRead.SelectedIndex = -1;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }

        /// <summary>
        /// Adds three items for the integers -1, 0 and 1, in that order, each cast to
        /// SMS_ReadByUser. The item equal to Unset gets the All text, Yes gets the yes text and any
        /// other value gets the no text. The ID is the integer itself, which SelectSms casts back
        /// to the enum.
        /// </summary>
        public static void LoadCboSmsReadByUser(ref OPUS.UI.General.OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<OPUS.UI.General.CboItemOpus> items = new List<OPUS.UI.General.CboItemOpus>();
            for (int i = -1; i <= 1; i++)
            {
                OPUS.Main.SMS_ReadByUser val = (OPUS.Main.SMS_ReadByUser)i;
                string itemName = "";
                string id = Enum.GetName(typeof(OPUS.Main.SMS_ReadByUser), i);
                if (val != OPUS.Main.SMS_ReadByUser.Unset)
                {
                    if (val == OPUS.Main.SMS_ReadByUser.Yes)
                    {
                        // GetRightText is applied to the yes and no resources for the combo, while
                        // the grid cells use GetLeftText of the same resources in ToShortString.
                        itemName = OPUS.General.Functions.GetRightText(OPUS.UI.General.Properties.Resources.ResText_Yes);
                    }
                    else
                    {
                        itemName = OPUS.General.Functions.GetRightText(OPUS.UI.General.Properties.Resources.ResText_No);
                    }
                }
                else
                {
                    itemName = OPUS.UI.General.Properties.Resources.ResText_All_;
                }

                OPUS.UI.General.CboItemOpus item = new OPUS.UI.General.CboItemOpus(i, itemName);
                items.Add(item);
            }

            cbo.DataSource = items;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        /// <summary>
        /// Same load-and-select-first pattern, applied to the follow-up status filter.
        /// </summary>
        private void FillSmsFollowUpStatusCombo()
        {
            bool updatingData = _updatingData;
            _updatingData = true;
            try
            {
                if (cboSmsFollowUp.DropDownStyle != ComboBoxStyle.DropDownList) cboSmsFollowUp.DropDownStyle = ComboBoxStyle.DropDownList;

                LoadCboSmsFollowUpStatus(ref cboSmsFollowUp);

                if (cboSmsFollowUp.Items.Count > 0)
                {
                    cboSmsFollowUp.SelectedIndex = -1;
                    _updatingData = false;
                    cboSmsFollowUp.SelectedIndex = 0;
                    _updatingData = true;
                }
                else
                {
                    if (cboSmsFollowUp.SelectedIndex != -1) cboSmsFollowUp.SelectedIndex = -1;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                _updatingData = updatingData;
            }
        }

        /// <summary>
        /// Works like LoadCboSmsReadByUser but over SMS_ReplyStatus, with a short counter from -1
        /// to 1. Unset gets All, FollowUp gets the follow-up menu text and any other value gets the
        /// None text. SelectSms unboxes the ID as int and narrows it to short before the enum cast.
        /// </summary>
        public static void LoadCboSmsFollowUpStatus(ref OPUS.UI.General.OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Text = "";

            List<OPUS.UI.General.CboItemOpus> items = new List<OPUS.UI.General.CboItemOpus>();
            for (short i = -1; i <= 1; i++)
            {
                OPUS.Main.SMS_ReplyStatus val = (OPUS.Main.SMS_ReplyStatus)i;
                string itemName = "";
                string id = Enum.GetName(typeof(OPUS.Main.SMS_ReplyStatus), i);
                if (val != OPUS.Main.SMS_ReplyStatus.Unset)
                {
                    if (val == OPUS.Main.SMS_ReplyStatus.FollowUp)
                    {
                        itemName = OPUS.General.Functions.GetRightText(OPUS.UI.Main.Properties.Resources.frmSMSListReceived_mnuStatusFollowUp_Text);
                    }
                    else
                    {
                        itemName = OPUS.General.Functions.GetRightText(OPUS.UI.General.Properties.Resources.ResText_None_);
                    }
                }
                else
                {
                    itemName = OPUS.UI.General.Properties.Resources.ResText_All_;
                }

                OPUS.UI.General.CboItemOpus item = new OPUS.UI.General.CboItemOpus(i, itemName);
                items.Add(item);
            }

            cbo.DataSource = items;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
        }

        #endregion

        /// <summary>
        /// Turns the current filter controls into arguments for GetSMSListReceived, stores the
        /// returned DataSet in _dsSMSList and rebuilds the grid from it. Every successful save and
        /// every undo calls this again, so it also serves as the refresh after any change.
        /// </summary>
        private void SelectSms()
        {
            Cursor cursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal app = OpusGlobal.Instance();

                //Search filter
                OPUS.Main.SMS_Patient recipient = OPUS.Main.SMS_Patient.All;
                int? receiverActorId = null;
                int? businessId = null;
                int? employeeId = null;
                OPUS.Main.SMS_ReadByUser readByUser = OPUS.Main.SMS_ReadByUser.Unset;
                bool? smsRead = null;
                OPUS.Main.SMS_ReplyStatus? smsFollowUp = null;
                DateTime fromReplied = DateTime.MinValue;
                DateTime toReplied = DateTime.MaxValue;
                DateTime fromRegistered = DateTime.MinValue;
                DateTime toRegistered = DateTime.MaxValue;

                // Recipient kinds share one nullable actor id. All sends null. Active sends the
                // active customer's actor id, or the negated enum value when that id is 0. The
                // other two kinds always send the negated value, so a kind with value k reaches
                // the service as -k.
                recipient = (OPUS.Main.SMS_Patient)cboSmsRecipient.SelectedValue;
                switch (recipient)
                {
                    case OPUS.Main.SMS_Patient.All:
                        receiverActorId = null;
                        break;

                    case OPUS.Main.SMS_Patient.Active:
                        int cusId = app.ActiveCustomer.ActorID;
                        if (cusId != 0) receiverActorId = cusId;
                        else receiverActorId = -(int)recipient;
                        break;

                    case OPUS.Main.SMS_Patient.IsPatient:
                        receiverActorId = -(int)recipient;
                        break;

                    case OPUS.Main.SMS_Patient.NoPatient:
                        receiverActorId = -(int)recipient;
                        break;
                }

                // A selected value of 0 comes from an All item and is sent as null, meaning no
                // business filter; the employee filter below works the same way.
                businessId = (int?)cboBusiness.SelectedValue;
                if (businessId == 0) businessId = null;

                employeeId = (int?)cboEmployee.SelectedValue;
                if (employeeId == 0) employeeId = null;

                // Unset sends null so both read and unread replies come back; otherwise the filter
                // is true only when Yes is chosen.
                readByUser = (OPUS.Main.SMS_ReadByUser)((int)cboSmsRead.SelectedValue);
                if (readByUser != OPUS.Main.SMS_ReadByUser.Unset)
                {
                    smsRead = (readByUser == OPUS.Main.SMS_ReadByUser.Yes);
                }
                else
                {
                    smsRead = null;
                }

                // SelectedValue holds a boxed int, so it is unboxed as int and narrowed to short
                // before the enum cast; Unset becomes null, meaning any status.
                smsFollowUp = (OPUS.Main.SMS_ReplyStatus?)((short)((int)cboSmsFollowUp.SelectedValue));
                if (smsFollowUp == OPUS.Main.SMS_ReplyStatus.Unset) smsFollowUp = null;

                // An unchecked date filter keeps DateTime.MinValue and DateTime.MaxValue, which
                // span every possible date, so the service always receives a full range.
                if (chkReplied.Checked)
                {
                    fromReplied = dtmFrom_Replied.Value;
                    toReplied = dtmTo_Replied.Value;
                }

                if (chkRegistered.Checked)
                {
                    fromRegistered = dtmFrom_Registered.Value;
                    toRegistered = dtmTo_Registered.Value;
                }

                // The previous data set is replaced, so any rows or edits held in it are gone
                // after this call.
                _dsSMSList = app.MainWebService.GetSMSListReceived(businessId, receiverActorId, employeeId, smsRead, (short?)smsFollowUp, fromReplied, toReplied, fromRegistered, toRegistered);

                FillSMSList();

            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            finally
            {
                Cursor.Current = cursor;
            }
        }

        /// <summary>
        /// Builds a fresh DataTable whose columns are the grid's own columns by name, fills it with
        /// one row per SMSReply row and binds it to the grid. Clearing DataSource and Rows first
        /// lets the grid be rebound to the new table. When the data set or the table is missing,
        /// the grid is just emptied. If anything throws, the count box is blanked.
        /// </summary>
        private void FillSMSList()
        {
            try
            {
                if (_dsSMSList != null)
                {
                    DataTable dt = _dsSMSList.Tables["SMSReply"];
                    if (dt != null)
                    {
                        dgvSMSList.DataSource = null;
                        dgvSMSList.Rows.Clear();
                        dgvSMSList.AutoGenerateColumns = false;

                        DataTable smsTable = new DataTable("DataGridViewRow");
                        // create a corresponding column in the data table for each column in the DataGridView              
                        foreach (DataGridViewColumn dc in dgvSMSList.Columns)
                        {
                            // Each column is bound by its own name and typed as object, so cells
                            // keep the raw bool and SMS_ReplyStatus values.
                            // dgvSMSList_CellFormatting tests these by type before turning them
                            // into short texts.
                            smsTable.Columns.Add(dc.Name, typeof(object));
                            dc.DataPropertyName = dc.Name;
                            dc.ValueType = typeof(object);
                        }

                        // GetFilter returns an empty string, and DataTable.Select with an empty
                        // filter returns every row.
                        string flt = GetFilter();
                        DataRow[] rows = dt.Select(flt);
                        // Rows are walked from last to first, so the grid lists them in the
                        // reverse of the order Select returned.
                        for (int i = rows.Length - 1; i > -1; i--)
                        {
                            DataRow dr = rows[i];
                            // SMSReplyID is cast without a null check, so every row must carry
                            // one; a null would throw, and the catch blanks the count.
                            int smsReplyId = (int)dr["SMSReplyID"];
                            int? employeeId = (dr["Employee_ID"] != DBNull.Value ? (int?)dr["Employee_ID"] : null);
                            int? businessId = (dr["Business_ID"] != DBNull.Value ? (int?)dr["Business_ID"] : null);
                            int? patientId = (dr["PatientID"] != DBNull.Value ? (int?)dr["PatientID"] : null);
                            string mobileNo = (dr["MobileNo"] != DBNull.Value ? (string)dr["MobileNo"] : null);
                            int? patientNo = (dr["PatientNo"] != DBNull.Value ? (int?)dr["PatientNo"] : null);
                            string lastName = (dr["LastName"] != DBNull.Value ? (string)dr["LastName"] : "");
                            string firstName = (dr["FirstName"] != DBNull.Value ? (string)dr["FirstName"] : "");

                            // A reply with no patient number and no names is looked up by mobile
                            // number through the web service, with one call per such row. The
                            // first SMSPatientInfo row, if any, supplies the missing number and
                            // names.
                            if ((patientNo == null) && string.IsNullOrEmpty(lastName) && string.IsNullOrEmpty(firstName))
                            {
                                // A number containing a plus sign first loses four characters when
                                // the program's country is Norway or Sweden, and three otherwise.
                                // The shortened form is used for the lookup and also goes into the
                                // grid.
                                if (mobileNo.IndexOf("+") > -1)
                                {
                                    if ((OPUS.Global.OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Norway) || (OPUS.Global.OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Sweden))
                                    {
                                        mobileNo = mobileNo.Remove(0, 4);
                                    }
                                    else
                                    {
                                        mobileNo = mobileNo.Remove(0, 3);
                                    }
                                }

                                DataSet dsPatient = OPUS.Global.OpusGlobal.Instance().MainWebService.GetSMSListReceivedByMobile(mobileNo);
                                if (dsPatient.Tables["SMSPatientInfo"].Rows.Count > 0)
                                {
                                    patientNo = dsPatient.Tables["SMSPatientInfo"].Rows[0]["PatientNo"] != DBNull.Value ? (int?)dsPatient.Tables["SMSPatientInfo"].Rows[0]["PatientNo"] : null;
                                    lastName = dsPatient.Tables["SMSPatientInfo"].Rows[0]["LastName"] != DBNull.Value ? (string)dsPatient.Tables["SMSPatientInfo"].Rows[0]["LastName"] : null;
                                    firstName = dsPatient.Tables["SMSPatientInfo"].Rows[0]["FirstName"] != DBNull.Value ? (string)dsPatient.Tables["SMSPatientInfo"].Rows[0]["FirstName"] : null;
                                }
                            }

                            // ReadByUser must be non-null for the bool cast; a null Status becomes
                            // Unset, which the grid shows as the None text.
                            bool readByUser = (bool)dr["ReadByUser"];
                            OPUS.Main.SMS_ReplyStatus smsFollowUp = (dr["Status"] != DBNull.Value ? (OPUS.Main.SMS_ReplyStatus)dr["Status"] : OPUS.Main.SMS_ReplyStatus.Unset);
                            string smsMessage = (dr["Message"] != DBNull.Value ? ((string)dr["Message"]).Trim() : null);
                            DateTime? replied = (dr["Replied"] != DBNull.Value ? (DateTime?)dr["Replied"] : null);
                            DateTime? registered = (dr["Registered"] != DBNull.Value ? (DateTime?)dr["Registered"] : null);
                            byte addressProtection = OPUS.General.OpusConvertDBNull.NullToByte(dr["AddressProtection"]);

                            // Mobile number, message and names pass through the AddressProtection
                            // helpers with the row's protection byte before display. The raw
                            // values stay in _dsSMSList, and ShowSMSReply reads those.
                            mobileNo = OPUS.BusinessLogic.Helpers.AddressProtection.GetProtectedOtherInfo(mobileNo, addressProtection);
                            smsMessage = OPUS.BusinessLogic.Helpers.AddressProtection.GetProtectedOtherInfo(smsMessage, addressProtection);
                            OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientNamesReverseOrder(ref firstName, ref lastName, addressProtection);

                            // The order must match the designer's grid column order from colSMSID
                            // to colMessage, since each value lands in the table column at the
                            // same position.
                            object[] rowData = new object[] { smsReplyId, employeeId, businessId, patientId, readByUser, smsFollowUp, mobileNo, patientNo, lastName, firstName, replied, registered, smsMessage };
                            smsTable.Rows.Add(rowData);
                        }

                        dgvSMSList.DataSource = smsTable;
                        // Enabled follows the size of the source table, not the number of rows
                        // copied into the grid.
                        dgvSMSList.Enabled = (dt.Rows.Count != 0);
                        // If binding left a row selected, it is deselected, so no reply looks
                        // chosen while the detail panel is empty.
                        if (dgvSMSList.SelectedRows.Count > 0) dgvSMSList.SelectedRows[0].Selected = false;
                    }
                    else
                    {
                        dgvSMSList.DataSource = null;
                        dgvSMSList.Rows.Clear();
                    }
                }
                else
                {
                    dgvSMSList.DataSource = null;
                    dgvSMSList.Rows.Clear();
                }

                // The count is read from the grid after binding, so it reflects the rows actually
                // shown.
                txtNumberOf.Text = dgvSMSList.Rows.Count.ToString();

            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
                txtNumberOf.Text = "";
            }
        }

        private string GetFilter()
        {
            string flt = "";

            return flt;
        }


        /// <summary>
        /// Fills the detail panel from the unprotected values in _dsSMSList, which is why
        /// dgvSMSList_CellClick only calls it after AddressProtectionLogin allows access. If the id
        /// matches no row, nothing changes.
        /// </summary>
        private void ShowSMSReply(int smsReplyID)
        {
            try
            {
                if (_dsSMSList != null)
                {
                    DataTable dt = _dsSMSList.Tables["SMSReply"];
                    if (dt != null)
                    {
                        string strFilter = string.Format("SMSReplyID = {0}", smsReplyID);
                        DataRow[] rows = dt.Select(strFilter);
                        if (rows.Length > 0)
                        {
                            DataRow row = rows[0];
                            string mobileNo_ = (row["MobileNo"] != DBNull.Value ? (string)row["MobileNo"] : null);
                            int? patientNo_ = (row["PatientNo"] != DBNull.Value ? (int?)row["PatientNo"] : null);
                            string lastName_ = (row["LastName"] != DBNull.Value ? (string)row["LastName"] : null);
                            string firstName_ = (row["FirstName"] != DBNull.Value ? (string)row["FirstName"] : null);
                            string smsText_ = (row["Message"] != DBNull.Value ? ((string)row["Message"]).Trim() : null);
                            DateTime regDate = DateTime.MinValue;
                            // The registration time goes through ToString and DateTime.Parse; when
                            // it is null, MinValue is kept and the field is left empty.
                            if (row["Registered"] != DBNull.Value) regDate = DateTime.Parse(row["Registered"].ToString());

                            txtPatientNo.Text = (patientNo_.HasValue ? patientNo_.ToString() : "");
                            // The name reads last name, a comma, then first name, with the comma
                            // only when a last name is present: last A and first B give A, B,
                            // while only first B gives B.
                            txtName.Text = (lastName_ != null ? lastName_ : "");
                            if (txtName.Text != "") txtName.Text += ", ";
                            txtName.Text += (firstName_ != null ? firstName_ : "");
                            txtMobile.Text = (mobileNo_ != null ? mobileNo_ : "");
                            txtRegDate.Text = (regDate != DateTime.MinValue ? regDate.ToShortDateString() + " " + regDate.ToShortTimeString() : "");
                            txtMessage.Text = (smsText_ != null ? smsText_ : "");
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Reads the hidden colSMSID cell, which holds the boxed SMSReplyID put there by
        /// FillSMSList. On a bad index or an empty cell the error is reported and -1 is returned,
        /// which matches no reply.
        /// </summary>
        private int GetSmsReplyID(int rowIndex)
        {
            int id = -1;
            try
            {
                id = (int)dgvSMSList[colSMSID.Name, rowIndex].Value;
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            return id;
        }

        /// <summary>
        /// Reads the read flag from the data set rather than from the grid; a missing row and a
        /// failure both give false, so the context menu then offers Mark as read.
        /// </summary>
        private bool GetSmsRead(int smsReplyID)
        {
            bool smsRead = false;
            try
            {
                DataRow dr = GetDataRow(smsReplyID);
                if (dr != null)
                {
                    smsRead = (bool)dr["ReadByUser"];
                }
                else
                {
                    smsRead = false;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            return smsRead;
        }

        /// <summary>
        /// Changes the flag only when it differs, so clicking a reply that is already read sends
        /// nothing. After a successful Save the list is fetched again. When Save fails no refetch
        /// happens, and the edit stays pending in _dsSMSList.
        /// </summary>
        private void SetSmsRead(int smsReplyID, bool readByUser)
        {
            try
            {
                DataRow dr = GetDataRow(smsReplyID);
                if (dr != null)
                {
                    bool rbu = (bool)dr["ReadByUser"];
                    if (readByUser != rbu)
                    {
                        dr["ReadByUser"] = readByUser;
                        if (Save())
                        {
                            SelectSms();
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// A missing row gives None, but an exception gives Unset. A null Status makes the cast
        /// throw, so such rows also give Unset after the error is reported. With Unset, both
        /// follow-up menu items end up disabled.
        /// </summary>
        private OPUS.Main.SMS_ReplyStatus GetSmsFollowUp(int smsReplyID)
        {
            OPUS.Main.SMS_ReplyStatus ss = OPUS.Main.SMS_ReplyStatus.Unset;
            try
            {
                DataRow dr = GetDataRow(smsReplyID);
                if (dr != null)
                {
                    ss = (OPUS.Main.SMS_ReplyStatus)dr["Status"];
                }
                else
                {
                    ss = OPUS.Main.SMS_ReplyStatus.None;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            return ss;
        }

        /// <summary>
        /// Same change, save and refetch sequence as SetSmsRead, applied to the Status column.
        /// </summary>
        private void SetSmsFollowUp(int smsReplyID, OPUS.Main.SMS_ReplyStatus smsFollowUp)
        {
            try
            {
                DataRow dr = GetDataRow(smsReplyID);
                if (dr != null)
                {
                    OPUS.Main.SMS_ReplyStatus ss = (OPUS.Main.SMS_ReplyStatus)dr["Status"];
                    if (smsFollowUp != ss)
                    {
                        dr["Status"] = smsFollowUp;
                        if (Save())
                        {
                            SelectSms();
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Finds the SMSReply row by id with a Select expression and returns the first match;
        /// returns null when the data set, the table or the row is missing, or when an error was
        /// reported.
        /// </summary>
        private DataRow GetDataRow(int smsReplyID)
        {
            DataRow dr = null;
            try
            {
                if (_dsSMSList != null)
                {
                    DataTable dt = _dsSMSList.Tables["SMSReply"];
                    if (dt != null)
                    {
                        string strPrimaryKey = string.Format("SMSReplyID = {0}", smsReplyID);
                        DataRow[] rows = dt.Select(strPrimaryKey);
                        if (rows.Length > 0)
                        {
                            dr = rows[0];
                        }
                        else
                        {
                            dr = null;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
            return dr;
        }

        /// <summary>
        /// Deletes the first selected grid row; with nothing selected it does nothing.
        /// </summary>
        private void Delete()
        {
            DataGridViewSelectedRowCollection rows = dgvSMSList.SelectedRows;
            if (rows.Count > 0)
            {
                DataGridViewRow row = rows[0];
                Delete(row.Index);
            }
        }

        /// <summary>
        /// Asks for confirmation with a short preview of the message, then for today's code, and
        /// only then deletes the row from _dsSMSList and saves silently. Any exception, including
        /// one from parsing a non-numeric code, rolls back through Undo and shows the delete-failed
        /// text.
        /// </summary>
        private void Delete(int rowIndex)
        {
            Cursor cursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                OpusGlobal app = OpusGlobal.Instance();

                if (rowIndex != -1)
                {
                    int smsReplyID = GetSmsReplyID(rowIndex);

                    // When the message is also empty, a row without a mobile number shows n/a in
                    // the prompt.
                    string mobileNo = (dgvSMSList[colMobileNo.Name, rowIndex].Value != null ? (string)dgvSMSList[colMobileNo.Name, rowIndex].Value : "n/a");
                    string smsMessage = (dgvSMSList[colMessage.Name, rowIndex].Value != null ? (string)dgvSMSList[colMessage.Name, rowIndex].Value : "");
                    string mess = "";
                    if (smsMessage != "")
                    {
                        // Messages of up to 20 characters are shown whole. Longer ones are cut at
                        // the first space, full stop, comma or backslash found from index 19 on,
                        // if it lies before index 30; otherwise at 20 characters. An ellipsis is
                        // added: a space at index 24 gives the first 24 characters plus ..., and a
                        // first separator at 35 gives the first 20.
                        if (smsMessage.Length <= 20)
                        {
                            mess = string.Format(_resDeleteSMS, smsMessage);
                        }
                        else
                        {
                            char[] splitter = new char[] { ' ', '.', ',', '\\' };
                            // A count of Length - 20 makes the search run from index 19 up to, but
                            // not including, the last character, which keeps the range inside the
                            // string for any length above 20.
                            int n0 = smsMessage.IndexOfAny(splitter, 19, smsMessage.Length - 20);
                            string s;
                            if ((n0 != -1) && (n0 < 30))
                            {
                                s = smsMessage.Substring(0, Math.Min(n0, smsMessage.Length));
                            }
                            else
                            {
                                s = smsMessage.Substring(0, 20);
                            }

                            mess = string.Format(_resDeleteSMS, s + "...");
                        }
                    }
                    else
                    {
                        mess = string.Format(_resDeleteSMS, mobileNo);
                    }

                    if (OPUS.UI.General.UserMessage.ShowQuestion(this, mess) == DialogResult.Yes)
                    {
                        // The prompt shows the active business's BLID times 6. The accepted code
                        // is that product multiplied by today's OLE Automation date number.
                        string message = string.Format("{0} {1}", OPUS.UI.Main.Properties.Resources.frmSMSListSent_DeleteMessage, (app.ActiveBusiness.BLID * 6));
                        double passw = (app.ActiveBusiness.BLID * 6) * System.DateTime.Today.ToOADate();
                        string  s = OPUS.UI.General.UserMessage.InputBox(this, OPUS.UI.Main.Properties.Resources.frmPatientBase_Todays_code, message, "", HorizontalAlignment.Left, 160);

                        // An empty answer or any other number shows the wrong-code error and
                        // returns here, before the form is cleared. Length is checked first so an
                        // empty entry never reaches double.Parse, and the match must be exact.
                        if ((s.Length == 0) || ((passw != double.Parse(s))))
                        {
                            OPUS.UI.General.UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.frmSMSListSent_DeleteMessage_WrongCode);
                            return;
                        }

                        if (_dsSMSList != null)
                        {
                            DataTable dt = _dsSMSList.Tables["SMSReply"];
                            if (dt != null)
                            {
                                string strPrimaryKey = string.Format("SMSReplyID = {0}", smsReplyID);
                                DataRow[] rows = dt.Select(strPrimaryKey);
                                if (rows.Length > 0)
                                {
                                    // Delete marks the row as deleted in the data set. Save(true)
                                    // sends it without an error box of its own, so this method
                                    // shows the delete-failed text itself.
                                    rows[0].Delete();
                                    if (Save(true))
                                    {
                                        SelectSms();
                                    }
                                    else
                                    {
                                        OPUS.UI.General.UserMessage.ShowError(this, this._resDeleteFailed);
                                    }
                                }
                                else
                                {
                                    OPUS.UI.General.UserMessage.ShowError(this, this._resDeleteFailed);
                                }
                            }
                            else
                            {
                                OPUS.UI.General.UserMessage.ShowError(this, this._resDeleteFailed);
                            }
                        }
                        else
                        {
                            OPUS.UI.General.UserMessage.ShowError(this, this._resDeleteFailed);
                        }
                    }
                }

                // Runs after every path that reaches it, including a No answer, so the date
                // filters and detail panel reset and the delete button follows the current
                // selection.
                Clear();
                SetDeleteEnabled();
            }
            catch (System.Data.SqlClient.SqlException se)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: '{0}' [{1}]", se.Message, se.Number));
                // Undo's RejectChanges restores a row marked as deleted before the list is fetched
                // again.
                this.Undo();
                OPUS.UI.General.UserMessage.ShowError(this, this._resDeleteFailed);
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: '{0}'", exc.Message));
                this.Undo();
                OPUS.UI.General.UserMessage.ShowError(this, this._resDeleteFailed);
            }
            finally
            {
                Cursor.Current = cursor;
            }
        }

        /// <summary>
        /// Discards every pending change in _dsSMSList, including deleted rows, then fetches the
        /// list again; a failure in either step shows the undo-failed text.
        /// </summary>
        private void Undo()
        {
            try
            {
                _dsSMSList.RejectChanges();
                SelectSms();
            }
            catch (Exception exc)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exc.Message);
                OPUS.UI.General.UserMessage.ShowError(this, this._resUndoFailed);
            }
        }

        private bool Save()
        {
            return Save(false);
        }

        /// <summary>
        /// Sends only the changed rows to UpdateSMSReplyToSource and merges the returned data set
        /// back before accepting changes; a null result counts as failure, and with no changes it
        /// succeeds at once. The silent flag suppresses the error box, but the failure is still
        /// traced.
        /// </summary>
        private bool Save(bool silent)
        {
            bool retVal = false;
            Cursor cursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            // The flag is forced true for the call and reset to false in finally rather than
            // restored to its earlier value, unlike in the combo loaders.
            this._updatingData = true;
            try
            {
                OpusGlobal app = OpusGlobal.Instance();

                if (_dsSMSList.HasChanges())
                {
                    DataSet dsChanges = _dsSMSList.GetChanges();

                    DataSet dsResult = app.MainWebService.UpdateSMSReplyToSource(dsChanges);
                    if (dsResult != null)
                    {
                        // Merging first lets values returned by the service replace the local
                        // ones; AcceptChanges then clears the row states, so the next Save sends
                        // only new edits.
                        _dsSMSList.Merge(dsResult);
                        _dsSMSList.AcceptChanges();
                        retVal = true;
                    }
                    else
                    {
                        Trace.WriteLine(_resSaveFailed);
                        if (!silent)
                        {
                            OPUS.UI.General.UserMessage.ShowError(this, this._resSaveFailed);
                        }
                        retVal = false;
                    }
                }
                else
                {
                    retVal = true;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                if (!silent)
                {
                    OPUS.UI.General.UserMessage.ShowError(this, this._resSaveFailed);
                }
                retVal = false;
            }
            finally
            {
                Cursor.Current = cursor;
                this._updatingData = false;
            }
            return retVal;
        }

        /// <summary>
        /// Outside loading, a new selection only moves focus to Select; the list is not fetched
        /// again until that button is pressed.
        /// </summary>
        private void cboSmsRecipient_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                cmdSelect.Focus();
            }
        }

        /// <summary>
        /// Changing the business reloads the employee list for it, which also resets the employee
        /// selection to its first item.
        /// </summary>
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                FillEmployeeCombo();
                cmdSelect.Focus();
            }
        }

        private void cboEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                cmdSelect.Focus();
            }
        }

        private void cboSmsFollowUp_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                cmdSelect.Focus();
            }
        }

        private void cboSmsRead_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                cmdSelect.Focus();
            }
        }

        /// <summary>
        /// The date pickers are enabled only while the box is checked, matching the checks
        /// SelectSms makes before reading their values.
        /// </summary>
        private void chkReplied_CheckedChanged(object sender, EventArgs e)
        {
            dtmFrom_Replied.Enabled = chkReplied.Checked;
            dtmTo_Replied.Enabled = chkReplied.Checked;
        }

        private void chkRegistered_CheckedChanged(object sender, EventArgs e)
        {
            dtmFrom_Registered.Enabled = chkRegistered.Checked;
            dtmTo_Registered.Enabled = chkRegistered.Checked;
        }

        /// <summary>
        /// Replaces the raw bool in the read column and the SMS_ReplyStatus in the follow-up column
        /// with short texts and a colour, and makes those cells bold. Values of any other type pass
        /// through untouched, and errors go to HandleError.
        /// </summary>
        private void dgvSMSList_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                string columnName = dgvSMSList.Columns[e.ColumnIndex].Name;
                object o = e.Value;
                Type t = (o != null ? o.GetType() : typeof(object));

                bool styleApplied = false;

                if (columnName == colSmsRead.Name)
                {
                    if ((o != null) && (t == typeof(bool)))
                    {
                        bool smsRead_ = (bool)o;
                        string s = ToShortString(smsRead_);
                        e.Value = s;
                        e.CellStyle.ForeColor = GetSmsReadColor(smsRead_);
                        e.FormattingApplied = true;
                        styleApplied = true;
                    }
                }
                else if (columnName == colSmsFollowUp.Name)
                {
                    if ((o != null) && (t == typeof(OPUS.Main.SMS_ReplyStatus)))
                    {
                        OPUS.Main.SMS_ReplyStatus smsFollowUp_ = (OPUS.Main.SMS_ReplyStatus)o;
                        string s = ToShortString(smsFollowUp_);
                        e.Value = s;
                        e.CellStyle.ForeColor = GetSmsFollowUpColor(smsFollowUp_);
                        e.FormattingApplied = true;
                        styleApplied = true;
                    }
                }

                if (styleApplied)
                {
                    // Falls back on dgvSMSList.Font and this.Font when the cell font is null.
                    Font style;
                    if (e.CellStyle.Font != null)
                        style = e.CellStyle.Font;
                    else if (dgvSMSList.Font != null)
                        style = dgvSMSList.Font;
                    else
                        style = this.Font;
                    // A new bold Font is made for each formatted cell from the first font found
                    // among the cell style, the grid and the form.
                    e.CellStyle.Font = new Font(style, FontStyle.Bold);
                }

            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Read replies are coloured lime and unread ones blue.
        /// </summary>
        private static Color GetSmsReadColor(bool smsRead)
        {
            Color color = Color.Black;
            if (smsRead)
            {
                color = Color.Lime;
            }
            else
            {
                color = Color.Blue;
            }
            return color;
        }

        /// <summary>
        /// None is coloured lime, FollowUp blue, and Unset or any other value black.
        /// </summary>
        private static Color GetSmsFollowUpColor(OPUS.Main.SMS_ReplyStatus smsFollowUp)
        {
            Color color = Color.Black;
            switch (smsFollowUp)
            {
                case OPUS.Main.SMS_ReplyStatus.Unset:
                    color = Color.Black;
                    break;
                case OPUS.Main.SMS_ReplyStatus.None:
                    color = Color.Lime;
                    break;
                case OPUS.Main.SMS_ReplyStatus.FollowUp:
                    color = Color.Blue;
                    break;
                default:
                    color = Color.Black;
                    break;
            }
            return color;
        }

        /// <summary>
        /// A click on a data cell shows the reply's details and marks it read, but only after the
        /// address protection check passes. A refused check leaves the detail panel empty and
        /// returns before the delete button is updated. Header clicks carry index -1 and only
        /// refresh the delete button.
        /// </summary>
        private void dgvSMSList_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                if ((e.RowIndex != -1) && (e.ColumnIndex != -1))
                {
                    ClearSMSDetails();

                    int smsReplyID = this.GetSmsReplyID(e.RowIndex);
                    if (!AddressProtectionLogin(smsReplyID))
                    {
                        return;
                    }

                    ShowSMSReply(smsReplyID);
                    // When the reply was unread, this saves and fetches the list again, which
                    // rebuilds the grid.
                    SetSmsRead(smsReplyID, true);
                }
                SetDeleteEnabled();
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Attaches the shared menu to a data row and sets which items are visible or enabled from
        /// the row's current state in _dsSMSList. The row index is stored for the menu handlers,
        /// which read the reply id again when an item is clicked.
        /// </summary>
        private void dgvSMSList_RowContextMenuStripNeeded(object sender, DataGridViewRowContextMenuStripNeededEventArgs e)
        {
            try
            {
                OpusGlobal app = OpusGlobal.Instance();

                if (e.RowIndex != -1)
                {
                    int smsReplyID = this.GetSmsReplyID(e.RowIndex);
                    e.ContextMenuStrip = cmsSMSList;
                    mnuMarkAsRead.Visible = (!this.GetSmsRead(smsReplyID));
                    mnuMarkAsUnread.Visible = (this.GetSmsRead(smsReplyID));
                    // Only the change to the other status is offered: No when the reply needs
                    // follow-up, Yes when it has none; Unset enables neither.
                    mnuSmsFollowUpNo.Enabled = (GetSmsFollowUp(smsReplyID) == OPUS.Main.SMS_ReplyStatus.FollowUp);
                    mnuSmsFollowUpYes.Enabled = (GetSmsFollowUp(smsReplyID) == OPUS.Main.SMS_ReplyStatus.None);
                    mnuDeleteSMS.Enabled = true;

                    _lastContextMenuRowIndex = e.RowIndex;
                }
                else
                {
                    // A right-click outside a data row clears the stored index, so the menu
                    // handlers do nothing.
                    _lastContextMenuRowIndex = -1;
                }
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Every menu handler uses the row stored by dgvSMSList_RowContextMenuStripNeeded and does
        /// nothing when that index is -1.
        /// </summary>
        private void mnuMarkAsRead_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int smsReplyID = GetSmsReplyID(_lastContextMenuRowIndex);
                SetSmsRead(smsReplyID, true);
            }
        }

        private void mnuMarkAsUnread_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int smsReplyID = GetSmsReplyID(_lastContextMenuRowIndex);
                SetSmsRead(smsReplyID, false);
            }
        }

        private void mnuSmsFollowUpNo_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int smsReplyID = GetSmsReplyID(_lastContextMenuRowIndex);
                SetSmsFollowUp(smsReplyID, OPUS.Main.SMS_ReplyStatus.None);
            }
        }

        private void mnuSmsFollowUpYes_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                int smsReplyID = GetSmsReplyID(_lastContextMenuRowIndex);
                SetSmsFollowUp(smsReplyID, OPUS.Main.SMS_ReplyStatus.FollowUp);
            }
        }

        /// <summary>
        /// Deletes the right-clicked row through the same confirmation and code prompt as the
        /// delete button.
        /// </summary>
        private void mnuDeleteSMS_Click(object sender, EventArgs e)
        {
            if (_lastContextMenuRowIndex != -1)
            {
                Delete(_lastContextMenuRowIndex);
            }
        }

        #region Helpers

        /// <summary>
        /// Short grid text for the read flag, using GetLeftText of the shared yes and no resources.
        /// </summary>
        private string ToShortString(bool value)
        {
            string text = "";
            if (value)
            {
                text = OPUS.General.Functions.GetLeftText(OPUS.UI.General.Properties.Resources.ResText_Yes);
            }
            else
            {
                text = OPUS.General.Functions.GetLeftText(OPUS.UI.General.Properties.Resources.ResText_No);
            }
            return text;
        }

        /// <summary>
        /// Short follow-up text: Unset shows the None resource, None shows nothing, FollowUp shows
        /// the first character of the follow-up menu text, and any other value shows n/a with its
        /// number, so 5 becomes n/a [5].
        /// </summary>
        private string ToShortString(OPUS.Main.SMS_ReplyStatus smsFollowUp)
        {
            string text = "";
            switch (smsFollowUp)
            {
                case OPUS.Main.SMS_ReplyStatus.Unset:
                    text = OPUS.UI.General.Properties.Resources.ResText_None_;
                    break;
                case OPUS.Main.SMS_ReplyStatus.None:
                    text = "";
                    break;
                case OPUS.Main.SMS_ReplyStatus.FollowUp:
                    // Substring(0, 1) requires the resource text to be at least one character
                    // long.
                    text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_mnuStatusFollowUp_Text.Substring(0, 1);
                    break;
                default:
                    text = "n/a";
                    text += string.Format(" [{0}]", (int)smsFollowUp);
                    break;
            }
            return text;
        }

        #endregion

        #region Buttons

        private void cmdExcel_Click(object sender, EventArgs e)
        {
        }

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            this.Delete();
        }

        private void cmdPrint_Click(object sender, EventArgs e)
        {
        }

        private void cmdSelect_Click(object sender, EventArgs e)
        {
            SelectSms();
        }

        /// <summary>
        /// Closes the form with DialogResult.OK.
        /// </summary>
        private void cmdClose_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        #endregion

        #region Permissions

        /// <summary>
        /// The delete button is enabled whenever the grid has a selected row; errors here are only
        /// traced.
        /// </summary>
        private void SetDeleteEnabled()
        {
            try
            {
                OpusGlobal app = OpusGlobal.Instance();

                DataGridViewSelectedRowCollection rows = dgvSMSList.SelectedRows;
                cmdDelete.Enabled = (rows.Count != 0);
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        private void SetPermissions()
        {
        }

        #endregion

        #region Translation

        /// <summary>
        /// Sets every visible text from resources and caches the message texts used later;
        /// _resDeleteSMS must hold a {0} placeholder for the preview built in Delete. An exception
        /// stops the remaining assignments and is only traced.
        /// </summary>
        private void Translate()
        {
            try
            {
                Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_Text;

                grpSelection.Text = OPUS.UI.Main.Properties.Resources.frmTreatmentList_grpSelection_Text;
                lblSmsRecipient.Text = OPUS.UI.General.Properties.Resources.ResText_Recipient + ":";
                lblBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business + ":";
                lblEmployee.Text = OPUS.UI.General.Properties.Resources.ResText_Employee + ":";
                lblSmsRead.Text = OPUS.General.Functions.GetRightText(OPUS.UI.Main.Properties.Resources.ResText_SMSRead);
                lblSmsFollowUp.Text = OPUS.UI.General.Properties.Resources.ResText_Status + ":";
                lblFrom.Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_lblFrom_Text;
                lblTo.Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_lblTo_Text;
                chkReplied.Text = OPUS.UI.Main.Properties.Resources.ResText_SMSReplied;
                chkRegistered.Text = OPUS.UI.Main.Properties.Resources.ResText_SMSRegistered;
                lblNumberOf.Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_lblNumberOf_Text + ":";

                lblPatientNo.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo + ":";
                lblName.Text = OPUS.UI.General.Properties.Resources.ResText_Name + ":";
                lblMobile.Text = OPUS.UI.General.Properties.Resources.ResText_Mobile + ":";
                lblRegistered.Text = chkRegistered.Text = OPUS.UI.Main.Properties.Resources.ResText_SMSRegistered + ":";
                lblMessage.Text = OPUS.UI.Main.Properties.Resources.ResText_Message + ":";

                toolTip.SetToolTip(cmdDelete, OPUS.UI.General.Properties.Resources.cmdDelete_Text);
                toolTip.SetToolTip(cmdPrint, OPUS.UI.General.Properties.Resources.cmdPrint_Text);
                cmdSelect.Text = OPUS.UI.General.Properties.Resources.cmdSelect_Text;
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;

                // Delete, Save and Undo show these cached strings; they stay empty if this method
                // stops before reaching them.
                _resDeleteSMS = OPUS.UI.Main.Properties.Resources.frmSMSList_DeleteSMS;
                _resSaveFailed = OPUS.UI.General.Properties.Resources.ResText_SaveFailed;
                _resDeleteFailed = OPUS.UI.General.Properties.Resources.ResText_DeleteFailed;
                _resUndoFailed = OPUS.UI.General.Properties.Resources.ResText_UndoFailed;

                //Grid
                colSmsRead.HeaderText = OPUS.General.Functions.GetRightText(OPUS.UI.Main.Properties.Resources.ResText_SMSRead);
                colSmsFollowUp.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Status;
                colMobileNo.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Mobile;
                colPatientNo.HeaderText = OPUS.UI.General.Properties.Resources.ResText_PatientNo;
                colPatientNo.ToolTipText = OPUS.UI.General.Properties.Resources.ResText_PatientNumber;
                colLastName.HeaderText = OPUS.UI.General.Properties.Resources.ResText_LastName;
                colFirstName.HeaderText = OPUS.UI.General.Properties.Resources.ResText_FirstName;
                colReplied.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_SMSReplied;
                colRegistered.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_SMSRegistered;
                colMessage.HeaderText = OPUS.UI.Main.Properties.Resources.ResText_Message;

                //Context
                mnuMarkAsRead.Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_mnuMarkAsRead_Text;
                mnuMarkAsUnread.Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_mnuMarkAsUnread_Text;
                menuSmsFollowUp.Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_menuSmsFollowUp_Text;
                mnuDeleteSMS.Text = OPUS.UI.Main.Properties.Resources.frmSMSList_mnuDeleteSMS_Text;
                mnuSmsFollowUpNo.Text = OPUS.UI.General.Properties.Resources.ResText_None_;
                mnuSmsFollowUpYes.Text = OPUS.UI.Main.Properties.Resources.frmSMSListReceived_mnuStatusFollowUp_Text;
            }
            catch (Exception exc)
            {
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        #endregion

        #region Address protection
        /// <summary>
        /// Decides whether a reply's details may be shown. A missing row gives false, and a row
        /// whose protection byte means no protection gives true. Otherwise the app's
        /// AddressProtectionLogin delegate is asked about the patient, and a granted login is
        /// written to the audit log as a read event before true is returned.
        /// </summary>
        private bool AddressProtectionLogin(int smsReplyID)
        {
            DataRow dr = GetDataRow(smsReplyID);
            if (dr == null)
            {
                return false;
            }

            if (!OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(OPUS.General.OpusConvertDBNull.NullToByte(dr["AddressProtection"])))
            {
                return true;
            }

            OpusGlobal app = OpusGlobal.Instance();
            // Protected rows must carry a PatientID; the cast throws for a null one.
            int pID = (int)dr["PatientID"];
            if (app.AddressProtectionLogin.Invoke(pID))
            {
                app.AuditAddRecord(null, new OPUS.Global.OpusAuditEventArgs(app.ActiveEmployee.ActorID, app.ActiveBusiness.ActorID, pID, OPUS.Main.AuditTable.adrPatient, 0, 0, OPUS.Main.AuditType.Read, OPUS.Main.AuditEvent.ViewSMSInfoInappropriate, OPUS.Main.AuditSeverity.Informational, "PatientID " + pID.ToString() + " SMS info with code 6/7", false));
                return true;
            }
            return false;
        }
        #endregion
    }
}
