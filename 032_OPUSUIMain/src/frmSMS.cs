/*
 * Shows and edits the SMS messages tied to one customer or booking. Information, Change and Wait
 * messages use a compact single-panel layout; Reminder1, Reminder2, Reminder3 and PostReminder
 * each fill one of four panels. The public constructors route through SetGUI, which stores the
 * booking context and then calls IniSMS. IniSMS resolves the recipient through SetCustomerInfo and
 * fixes the activity times through SetActivityDates, then copies each message's text, schedule,
 * expiry and status into its panel. Hour offsets are worked out against the activity start and
 * end. When replies are enabled, clones of undeliverable messages are queued for deletion.
 */
using System;
using System.Windows.Forms;
using System.Collections.Generic;
using OPUS.UI.General;
using System.Collections;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.General;

namespace OPUS.UI.Main 
{

	public partial class frmSMS : frmBase
	{
        private System.Collections.ArrayList _dataSMS;
        private DataSMS _objReminder1;
        private DataSMS _objReminder2;
        private DataSMS _objReminder3;
        private DataSMS _objPostReminder;
        /// <summary>
        /// Filled only when SetGUI is called with showReply true. It holds clones of messages whose
        /// status is UnableToSend, each marked Delete and SMSDirty. It stays empty otherwise, and
        /// is never created by the protected constructor.
        /// </summary>
        private List<DataSMS> _smsToDelete;
        /// <summary>
        /// True from before InitializeComponent until after IniSMS and SetPermissions in SetGUI.
        /// Anything that reads it during that span sees that the controls are being filled from
        /// code rather than by the user.
        /// </summary>
        private bool _loadingLocalData = false;
        /// <summary>
        /// The reminder hour offsets are measured from _activityStart and the post-reminder offset
        /// from _activityEnd. SetActivityDates fills both when the constructor supplies none.
        /// </summary>
        private DateTime _activityStart;
        private DateTime _activityEnd;
        private long _bookingID;
        private int _booking_customerID;
        private int _booking_employeeID;
        private int _booking_businessID;
        private SMS _sms;
        private bool _checkSMSService;
        private string _unverifiedGuardian1Name;
        private string _unverifiedGuardian2Name;
        private string _guardianPatientName;

		public OpusLabel lblName;
		public OpusLabel lblTo;
		public OpusButton cmdCancel;
		public OpusButton cmdReply;
		public OpusButton cmdGetDefault;
		public OpusButton cmdSend;
		public OpusButton cmdSetup;
		public OpusTextBox txtMobileNo;
		private TableLayoutPanel tlpSupply;
		public OpusPanel Panel1;
		internal OpusCheckBox chk1;
		public OpusDateTimePicker dtExpire;
		public OpusDateTimePicker dtScheduled;
		public OpusDateTimePicker SSExpire;
		public OpusDateTimePicker SSScheduled;
		public OpusTextBox txtCreated;
		public OpusTextBox txtSMSText;
		public OpusTextBox txtState;
		public OpusTextBox txtReceived;
		public OpusTextBox txtResult;
		public OpusLabel lblResult;
		public OpusLabel lblScheduledTo;
		public OpusLabel lblCreated;
		public OpusLabel lblMessage;
		public OpusLabel lblState;
		public OpusLabel lblScheduled;
		public OpusLabel lblReceived;

		public OpusPanel Panel4;
		public OpusDateTimePicker dtExpire4;
		public OpusDateTimePicker dtScheduled4;
		public OpusDateTimePicker SSExpire4;
		public OpusDateTimePicker SSScheduled4;
		public OpusTextBox txtCreated4;
		public OpusTextBox txtSMSText4;
		public OpusTextBox txtState4;
		public OpusTextBox txtReceived4;
		public OpusTextBox txtResult4;
		public OpusLabel lblResult4;
		public OpusLabel lblScheduledTo4;
		public OpusLabel lblCreated4;
		public OpusLabel lblMessage4;
		public OpusLabel lblState4;
		public OpusLabel lblScheduled4;
		public OpusLabel lblReceived4;
		internal OpusCheckBox chk4;
		public OpusPanel Panel3;
		public OpusDateTimePicker dtExpire3;
		public OpusDateTimePicker dtScheduled3;
		public OpusDateTimePicker SSExpire3;
		public OpusDateTimePicker SSScheduled3;
		public OpusTextBox txtCreated3;
		public OpusTextBox txtSMSText3;
		public OpusTextBox txtState3;
		public OpusTextBox txtReceived3;
		public OpusTextBox txtResult3;
		public OpusLabel lblResult3;
		public OpusLabel lblScheduledTo3;
		public OpusLabel lblCreated3;
		public OpusLabel lblMessage3;
		public OpusLabel lblState3;
		public OpusLabel lblScheduled3;
		public OpusLabel lblReceived3;
		internal OpusCheckBox chk3;
		public OpusPanel Panel2;
		public OpusDateTimePicker dtExpire2;
		public OpusDateTimePicker dtScheduled2;
		public OpusDateTimePicker SSExpire2;
		public OpusDateTimePicker SSScheduled2;
		public OpusTextBox txtCreated2;
		public OpusTextBox txtSMSText2;
		public OpusTextBox txtState2;
		public OpusTextBox txtReceived2;
		public OpusTextBox txtResult2;
		public OpusLabel lblResult2;
		public OpusLabel lblScheduledTo2;
		public OpusLabel lblCreated2;
		public OpusLabel lblMessage2;
		public OpusLabel lblState2;
		public OpusLabel lblScheduled2;
		public OpusLabel lblReceived2;
		internal OpusCheckBox chk2;
		public OpusLabel lblMobileNo;
        private TextBox txtHoursBefore_1;
        private Panel datePanel4b;
        private TextBox txtHoursAfter;
        private Panel datePanel3b;
        private TextBox txtHoursBefore_3;
        private Panel datePanel2b;
        private TextBox txtHoursBefore_2;
        private Panel datePanel1b;
        private Label lblSend_4;
        private Label lblSend_3;
        private Label lblHoursBefore_1;
        private Label lblSend_1;
        private Label lblHoursBefore_2;
        private Label lblSend_2;
        private Label lblHoursBefore_3;
        private Label lblHoursAfter;
        private Panel datePanel4;
        private Panel datePanel3;
        private Panel datePanel2;
        private Panel datePanel1;
        public OpusTextBox txtMobileNoGuardian1;
        public OpusLabel lblGuardian1;
        public OpusTextBox txtMobileNoGuardian2;
        public OpusLabel lblGuardian2;
        internal OpusCheckBox chkGuardianSMS1;
        internal OpusCheckBox chkGuardianSMS2;
        public OpusLabel lblRemainingCharacters1;
        private OpusTextBox edtRemainingCharacters1;
        public OpusLabel lblRemainingCharacters4;
        public OpusLabel lblRemainingCharacters3;
        public OpusLabel lblRemainingCharacters2;
        private OpusTextBox edtRemainingCharacters4;
        private OpusTextBox edtRemainingCharacters3;
        private OpusTextBox edtRemainingCharacters2;
        public OpusLabel lblNumberOfSms4;
        public OpusLabel lblNumberOfSms3;
        public OpusLabel lblNumberOfSms2;
        public OpusLabel lblNumberOfSms1;
        private PictureBox picSmsInfo1;
        private PictureBox picSmsInfo4;
        private PictureBox picSmsInfo3;
        private PictureBox picSmsInfo2;

		/// <summary>
		/// Returns the same list reference given to the constructor, so the caller and the form
		/// share its entries.
		/// </summary>
		public ArrayList DataSMS
		{
            get { return _dataSMS; }
		}


        private DisplaySMSInfo _displaySMSInfo = new DisplaySMSInfo();
        

        /// <summary>
        /// Builds the controls and the remaining-character displays without loading any message.
        /// _sms, _smsToDelete and the booking fields are left at their defaults because SetGUI is
        /// not called.
        /// </summary>
        protected frmSMS()
		{
            InitializeComponent();
            Translate();
            SetPermissions();
            DisplayRemainingCharacters1();
            DisplayRemainingCharacters2();
            DisplayRemainingCharacters3();
            DisplayRemainingCharacters4();
            SetSmsInfoIcon();

		}

        /// <summary>
        /// Chains to the constructor with checkSMSService false, so a full SetGUI load with no
        /// booking context and no Reply button runs first. SetSlimGUI is applied afterwards.
        /// </summary>
        public frmSMS(ArrayList dataSMS)
            : this(dataSMS, false)
        {
            SetSlimGUI();
        }

        public frmSMS(ArrayList dataSMS, bool checkSMSService) 
		{
            // Stands in for "no booking": booking ID 0, IDs -1 and DateTime.MinValue activity
            // times. SetActivityDates and SetCustomerInfo then fall back to values taken from the
            // messages themselves. showReply false hides the Reply button.
            SetGUI(dataSMS, checkSMSService, 0, -1, -1, -1, DateTime.MinValue, DateTime.MinValue, false);
		}

        public frmSMS(ArrayList dataSMS, bool checkSMSService, long bookingID, int customerID, int employeeID, int businessID, DateTime activityStart, DateTime activityEnd)
        {
            SetGUI(dataSMS, checkSMSService, bookingID, customerID, employeeID, businessID, activityStart, activityEnd, true);
        }

        /// <summary>
        /// Order matters here. The booking IDs and activity times must be stored before IniSMS,
        /// because SetActivityDates reads _activityStart and SetCustomerInfo reads
        /// _booking_customerID. _smsToDelete is created only after IniSMS has run.
        /// </summary>
        private void SetGUI(ArrayList dataSMS, bool checkSMSService, long bookingID, int customerID, int employeeID, int businessID, DateTime activityStart, DateTime activityEnd, bool showReply)
        {
            _dataSMS = dataSMS;
            _checkSMSService = checkSMSService;
            _loadingLocalData = true;
            InitializeComponent();
            Translate();
            _bookingID = bookingID;
            _booking_customerID = customerID;
            _booking_employeeID = employeeID;
            _booking_businessID = businessID;
            _activityStart = activityStart;
            _activityEnd = activityEnd;
            IniSMS();
            SetPermissions();
            _loadingLocalData = false;
            _smsToDelete = new List<DataSMS>();
            // With showReply false, the Reply button is hidden and no deletions are queued.
            if (showReply == false)
                cmdReply.Visible = false;
            else
            {
                foreach (DataSMS sms in _dataSMS)
                {
                    // Delete and SMSDirty are set on the object returned by Clone, not on the
                    // entry in _dataSMS, which keeps its own flags.
                    DataSMS smsClone = sms.Clone();
                    if (smsClone.SMSStatus == SMS_Status.UnableToSend)
                    {
                        smsClone.Delete = true;
                        smsClone.SMSDirty = true;
                        _smsToDelete.Add(smsClone);
                    }
                }
            }
            // The guardian number boxes, labels and checkboxes are switched on only when guardian
            // SMS is enabled. Otherwise they keep the visibility set by InitializeComponent.
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
            {
                txtMobileNoGuardian1.Visible = true;
                txtMobileNoGuardian2.Visible = true;
                lblGuardian1.Visible = true;
                lblGuardian2.Visible = true;
                chkGuardianSMS1.Visible = true;
                chkGuardianSMS2.Visible = true;
            }
            SetSmsInfoIcon();
        }

        /// <summary>
        /// Ini SMS
        /// </summary>
        private void IniSMS()
        {
            // _sms must exist before SetCustomerInfo runs, because that method uses
            // _sms.CheckMobile. The status display below also needs it, through
            // GetStatusTextColour.
            _sms = new SMS();
            // Set for every Reminder1 to PostReminder message and for an empty list. A null list,
            // or one holding only Information, Change or Wait messages, never reaches
            // SetReminderMode.
            bool smsFound = false;
            // Time 01:00 on 1 January of year 1. Only the midnight Date part of SMSScheduled is
            // compared with it. So 0001-01-01 (that is, 00:00) fails the test, and any later day
            // such as 2 January of year 1 passes.
            DateTime minTime = new DateTime(1, 1, 1, 1, 0, 0);
            // Starts as a zero TimeSpan, and each reminder case overwrites it before use.
            TimeSpan activityTimeDiff = DateTime.Today - DateTime.Today;
            if (_dataSMS != null)
            {
                SetCustomerInfo();
                if (_dataSMS.Count != 0)
                {
                    foreach (DataSMS objSMS in _dataSMS)
                    {
                        // SetActivityDates runs before each message. The first call leaves
                        // _activityStart set and _activityEnd not earlier than it, so every later
                        // call returns without changes. In effect the first message fixes the
                        // activity times.
                        SetActivityDates(objSMS);

                        switch (objSMS.SMSType)
                        {
                            case SMS_Type.Information:
                            case SMS_Type.Change:
                            case SMS_Type.Wait:
                                // Single-message layout: panels 2 to 4 and all four checkboxes are
                                // hidden. The form shrinks to a height of 255 with a fixed border,
                                // and the date panel moves up 50 pixels into the freed space.
                                this.Panel1.Enabled = true;
                                this.Panel2.Visible = false;
                                this.Panel3.Visible = false;
                                this.Panel4.Visible = false;
                                chk1.Visible = false;
                                chk2.Visible = false;
                                chk3.Visible = false;
                                chk4.Visible = false;
                                // chk1 is hidden in this layout but still checked for messages not
                                // marked Delete, so its checked state still records whether the
                                // message is kept.
                                if (objSMS.Delete == false)
                                {
                                    chk1.Checked = true;
                                }

                                
                                base.Height = 255;
                                base.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
                                tlpSupply.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.None;
                                datePanel1.Top = datePanel1.Top - 50;
                                datePanel1b.Enabled = true;
                                
                                txtSMSText.Text = objSMS.SMSText;
                                // Unscheduled messages default to sending now and expiring three
                                // days later. Created at 09:00 on a Monday, the expiry becomes
                                // 09:00 on Thursday.
                                if (objSMS.SMSScheduled.Date > minTime)
                                {
                                    SSScheduled.Value = objSMS.SMSScheduled.Date;
                                    SSExpire.Value = objSMS.SMSExpire.Date;
                                    dtScheduled.Value = objSMS.SMSScheduled;
                                    dtExpire.Value = objSMS.SMSExpire;
                                }
                                else
                                {
                                    SSScheduled.Value = DateTime.Now;
                                    SSExpire.Value = DateTime.Now.AddDays(3);
                                    dtScheduled.Value = DateTime.Now;
                                    dtExpire.Value = DateTime.Now.AddDays(3);
                                }
                                // An SMSID above 0 marks a stored message, so its creation time,
                                // result and status are shown. The received time appears only for
                                // the Transmitted status. DisableControls is called last, after
                                // all fields are filled.
                                if (objSMS.SMSID > 0)
                                {
                                    txtCreated.Text = objSMS.SMSCreated.ToShortDateString() + " " + objSMS.SMSCreated.ToShortTimeString();
                                    if (objSMS.SMSStatus == SMS_Status.Transmitted)
                                    {
                                        txtReceived.Text = objSMS.SMSReceived.ToShortDateString() + " " + objSMS.SMSReceived.ToShortTimeString();
                                        this.txtReceived.Visible = true;
                                        this.lblReceived.Visible = true;
                                    }
                                    this.txtResult.Text = objSMS.SMSResult;

                                    // GetStatusTextColour returns the status text and may replace
                                    // the colour passed by ref. Black is used when it does not.
                                    System.Drawing.Color statusColor = System.Drawing.Color.Black;
                                    this.txtState.Text = _sms.GetStatusTextColour(objSMS.SMSStatus, ref statusColor);
                                    this.txtState.ForeColor = statusColor;
                                    DisableControls(objSMS);
                                }
                                break;
                            case SMS_Type.Reminder1:
                                smsFound = true;
                                this.Panel1.Enabled = true;
                                if (objSMS.Delete == false)
                                {
                                    chk1.Checked = true;
                                }
                                txtSMSText.Text = objSMS.SMSText;
                                SSScheduled.Value = objSMS.SMSScheduled.Date;
                                SSExpire.Value = objSMS.SMSExpire.Date;
                                dtScheduled.Value = objSMS.SMSScheduled;
                                dtExpire.Value = objSMS.SMSExpire;

                                // Hours before the activity are read back from the picker. An
                                // activity starting at 10:00 with a reminder at 08:30 the same day
                                // gives 1.5. TotalHours may be fractional or negative, and
                                // ToString formats it with the current culture.
                                activityTimeDiff = _activityStart - dtScheduled.Value;
                                txtHoursBefore_1.Text = activityTimeDiff.TotalHours.ToString();
                                if (objSMS.SMSID > 0)
                                {
                                    txtCreated.Text = objSMS.SMSCreated.ToShortDateString() + " " + objSMS.SMSCreated.ToShortTimeString();
                                    if (objSMS.SMSStatus == SMS_Status.Transmitted)
                                    {
                                        txtReceived.Text = objSMS.SMSReceived.ToShortDateString() + " " + objSMS.SMSReceived.ToShortTimeString();
                                        this.txtReceived.Visible = true;
                                        this.lblReceived.Visible = true;
                                    }
                                    this.txtResult.Text = objSMS.SMSResult;

                                    System.Drawing.Color statusColor = System.Drawing.Color.Black;
                                    this.txtState.Text = _sms.GetStatusTextColour(objSMS.SMSStatus, ref statusColor);
                                    this.txtState.ForeColor = statusColor;
                                    DisableControls(objSMS);
                                }
                                break;

                            case SMS_Type.Reminder2:
                                smsFound = true;
                                this.Panel2.Enabled = true;
                                if (objSMS.Delete == false)
                                {
                                    chk2.Checked = true;
                                }
                                txtSMSText2.Text = objSMS.SMSText;
                                SSScheduled2.Value = objSMS.SMSScheduled.Date;
                                SSExpire2.Value = objSMS.SMSExpire.Date;
                                dtScheduled2.Value = objSMS.SMSScheduled;
                                dtExpire2.Value = objSMS.SMSExpire;

                                // Same calculation as Reminder1, applied to panel 2's picker and
                                // hours box.
                                activityTimeDiff = _activityStart - dtScheduled2.Value;
                                txtHoursBefore_2.Text = activityTimeDiff.TotalHours.ToString();
                                if (objSMS.SMSID > 0)
                                {
                                    txtCreated2.Text = objSMS.SMSCreated.ToShortDateString() + " " + objSMS.SMSCreated.ToShortTimeString();
                                    if (objSMS.SMSStatus == SMS_Status.Transmitted)
                                    {
                                        txtReceived2.Text = objSMS.SMSReceived.ToShortDateString() + " " + objSMS.SMSReceived.ToShortTimeString();
                                        this.txtReceived2.Visible = true;
                                        this.lblReceived2.Visible = true;
                                    }
                                    this.txtResult2.Text = objSMS.SMSResult;

                                    System.Drawing.Color statusColor = System.Drawing.Color.Black;
                                    this.txtState2.Text = _sms.GetStatusTextColour(objSMS.SMSStatus, ref statusColor);
                                    this.txtState2.ForeColor = statusColor;
                                    DisableControls(objSMS);
                                }
                                break;

                            case SMS_Type.Reminder3:
                                smsFound = true;
                                this.Panel3.Enabled = true;
                                if (objSMS.Delete == false)
                                {
                                    chk3.Checked = true;
                                }
                                txtSMSText3.Text = objSMS.SMSText;
                                SSScheduled3.Value = objSMS.SMSScheduled.Date;
                                SSExpire3.Value = objSMS.SMSExpire.Date;
                                dtScheduled3.Value = objSMS.SMSScheduled;
                                dtExpire3.Value = objSMS.SMSExpire;

                                // Same calculation as Reminder1, applied to panel 3's picker and
                                // hours box.
                                activityTimeDiff = _activityStart - dtScheduled3.Value;
                                txtHoursBefore_3.Text = activityTimeDiff.TotalHours.ToString();
                                if (objSMS.SMSID > 0)
                                {
                                    txtCreated3.Text = objSMS.SMSCreated.ToShortDateString() + " " + objSMS.SMSCreated.ToShortTimeString();
                                    if (objSMS.SMSStatus == SMS_Status.Transmitted)
                                    {
                                        txtReceived3.Text = objSMS.SMSReceived.ToShortDateString() + " " + objSMS.SMSReceived.ToShortTimeString();
                                        this.txtReceived3.Visible = true;
                                        this.lblReceived3.Visible = true;
                                    }
                                    this.txtResult3.Text = objSMS.SMSResult;

                                    System.Drawing.Color statusColor = System.Drawing.Color.Black;
                                    this.txtState3.Text = _sms.GetStatusTextColour(objSMS.SMSStatus, ref statusColor);
                                    this.txtState3.ForeColor = statusColor;
                                    DisableControls(objSMS);
                                }
                                break;

                            case SMS_Type.PostReminder:
                                smsFound = true;
                                this.Panel4.Enabled = true;
                                if (objSMS.Delete == false)
                                {
                                    chk4.Checked = true;
                                }
                                txtSMSText4.Text = objSMS.SMSText;
                                SSScheduled4.Value = objSMS.SMSScheduled.Date;
                                SSExpire4.Value = objSMS.SMSExpire.Date;
                                dtScheduled4.Value = objSMS.SMSScheduled;
                                dtExpire4.Value = objSMS.SMSExpire;

                                // The hours after the activity never go below zero; a send time at
                                // or before _activityEnd shows 0. With an end of 11:00 and a send
                                // time of 13:30, the difference is 2.5 hours.
                                if (dtScheduled4.Value <= _activityEnd)
                                {
                                    activityTimeDiff = new TimeSpan(0, 0, 0);
                                }
                                else
                                {
                                    activityTimeDiff = dtScheduled4.Value - _activityEnd;
                                }
                                txtHoursAfter.Text = activityTimeDiff.TotalHours.ToString();
                                // Same stored-message display as the other panels, using panel 4's
                                // controls.
                                if (objSMS.SMSID > 0)
                                {
                                    txtCreated4.Text = objSMS.SMSCreated.ToShortDateString() + " " + objSMS.SMSCreated.ToShortTimeString();
                                    if (objSMS.SMSStatus == SMS_Status.Transmitted)
                                    {
                                        txtReceived4.Text = objSMS.SMSReceived.ToShortDateString() + " " + objSMS.SMSReceived.ToShortTimeString();
                                        this.txtReceived4.Visible = true;
                                        this.lblReceived4.Visible = true;
                                    }
                                    this.txtResult4.Text = objSMS.SMSResult;

                                    System.Drawing.Color statusColor = System.Drawing.Color.Black;
                                    this.txtState4.Text = _sms.GetStatusTextColour(objSMS.SMSStatus, ref statusColor);
                                    this.txtState4.ForeColor = statusColor;
                                    DisableControls(objSMS);
                                }
                                break;
                        }
                    }
                }
                else
                {
                    // An empty but non-null list still switches to reminder mode, so new reminders
                    // can be created for the booking's customer.
                    smsFound = true;
                }
            }
            if (smsFound == true)
            {
                // Runs once, after every message has been placed in its panel.
                SetReminderMode();
            }
        }

        /// <summary>
        /// Case 1: an activity start was supplied and the end is not before it, so both stay as
        /// they are (for example 10:00 to 11:00). Case 2: a start was supplied but the end is
        /// earlier, such as MinValue, so the end is set equal to the start. Case 3: no start was
        /// supplied, so the message's ActivityStart is used for both if it is later than MinValue.
        /// Failing that, the current time is used for both.
        /// </summary>
        private void SetActivityDates(DataSMS objSMS)
        {
            if (_activityStart > DateTime.MinValue)
            {
                if (_activityEnd >= _activityStart)
                {
                    return;
                }
            }
            else
            {
                DateTime tempActivityStart = objSMS.ActivityStart;
                if (tempActivityStart > DateTime.MinValue)
                {
                    _activityStart = tempActivityStart;
                    _activityEnd = tempActivityStart;
                    return;
                }
                else
                {
                    _activityStart = DateTime.Now;
                    _activityEnd = _activityStart;
                }
            }
            // Reached in case 2, and after the DateTime.Now fallback in case 3. In both, it leaves
            // a zero-length activity.
            _activityEnd = _activityStart;
        }

        /// <summary>
        /// Resolves which customer receives the SMS. The first message's SMSCustomer_ID wins over
        /// the booking's customer: a booking for customer 42 with a first message for customer 57
        /// loads customer 57. An empty list falls back to the booking's customer, which is -1 for
        /// the non-booking constructors.
        /// </summary>
        private void SetCustomerInfo()
        {
            Customer customer = null;
            OpusGlobal opg = OpusGlobal.Instance();
            int customerID = _booking_customerID;
            if (_dataSMS.Count > 0)
            {
                customerID = ((DataSMS)_dataSMS[0]).SMSCustomer_ID;
            }
            if (customerID > 0)
            {
                // Only IDs above 0 are looked up. Zero or -1 take the else branch, which leaves
                // the mobile box editable and hides the name and the "To" label.
                customer = opg.GetCustomer(customerID).Data;
                string customerMobile = "";
                string errMsg = "";
                // Reads HandleSMSReminder from the first row of the active business's SMS
                // settings. Only the values 0, 1 and 2 fill in the customer's mobile; any other
                // value leaves the number blank for CheckMobile.
                short handleSmsReminder = Functions.NotDBNullShort(opg.MainWebService.GetSMSSettingsByBusinessID(opg.ActiveBusiness.ActorID).Tables[0].Rows[0]["HandleSMSReminder"]);
                if (handleSmsReminder == 0 || handleSmsReminder == 1 || handleSmsReminder == 2)
                    customerMobile = customer.PhoneMobile;
                // CheckMobile takes the number by ref, so the text shown afterwards is whatever
                // value it leaves there. When the check fails, the box is made editable so the
                // number can be corrected by hand.
                if (!_sms.CheckMobile(ref customerMobile, ref errMsg))
                {
                    // The error is shown only for a non-blank number, and only when guardian SMS
                    // is disabled. A blank number, or one a guardian may replace, fails without a
                    // message.
                    if (!String.IsNullOrWhiteSpace(customerMobile) && !OpusGlobal.Instance().IsSMSToGuardianEnabled())
                        UserMessage.ShowInformation(errMsg);
                    txtMobileNo.ReadOnly = false;
                }
                txtMobileNo.Text = customerMobile;
                lblName.Text = customer.DisplayedName;
                lblName.Visible = true;
                lblTo.Visible = true;
            }
            else
            {
                txtMobileNo.ReadOnly = false;
                lblName.Visible = false;
                lblTo.Visible = false;
            }

            // Guardian details are loaded with the same customer ID resolved above. That ID can be
            // 0 or -1 when no customer was found.
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
            {
                SetGuardianInfo(customerID);
            }
        }
	
	}
}
