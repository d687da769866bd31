/*
 * This partial form class edits the scheduled SMS messages for one booking and closes the dialog
 * once the user sends or cancels. The three reminders and the post-booking message each have their
 * own checkbox and panel. SetReminderMode asks _sms.SetupSMS for a default message for each
 * unchecked checkbox and copies its text, schedule and expiry into that panel. It also fills the
 * hours-before or hours-after box. DisableControls locks a panel once its message has been sent or
 * received, and Translate fills every caption from resources. cmdSend_Click runs
 * ValidateMobileNumbers and then ModifySMS before closing with OK, and the caller reads the
 * outcome and _dataSMS through GetSMSResult.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

using OPUS.Main;
using OPUS.UI.General;
using OPUS.Data.Main;

using OPUS.Global;
using OPUS.General;



namespace OPUS.UI.Main
{
    public partial class frmSMS : OPUS.UI.General.frmBase
    {
        #region Private methods
        /// <summary>
        /// Builds a default message for each of the four checkboxes that is still unchecked, so a
        /// checked box keeps whatever object its field already holds. Each block follows the same
        /// steps: request the message, disable the checkbox and panel if none comes back, otherwise
        /// tag it with the booking and fill the panel. The blocks differ only in SMS type, target
        /// controls and the hours box they derive.
        /// </summary>
        private void SetReminderMode()
        {
            // A booking ID of zero returns at once, leaving every reminder field and panel as it
            // was.
            if (_bookingID == 0)
                return;

            // One variable is shared by all four blocks, and each block assigns it before reading
            // it.
            TimeSpan timeSpan;

            if (!chk1.Checked)
            {
                // The customer, employee and business of the booking and the activity start and
                // end are passed, with zero for the last two arguments.
                _objReminder1 = _sms.SetupSMS(SMS_Type.SMS_Reminder1, _booking_customerID, _booking_employeeID, _booking_businessID,
                _activityStart, _activityEnd, 0, 0);

                if (_objReminder1 == null)
                {
                    // When SetupSMS returns null, both the checkbox and its panel are disabled, so
                    // the user cannot switch on a reminder that could not be built.
                    chk1.Enabled = false;
                    Panel1.Enabled = false;
                }
                else
                {
                    // The new object is marked dirty, linked to this booking and set to pending
                    // send, and its type is stamped explicitly, before any schedule values are
                    // copied out of it.
                    _objReminder1.SMSDirty = true;
                    _objReminder1.SMSBookingID = _bookingID;
                    txtSMSText.Text = _objReminder1.SMSText;
                    _objReminder1.SMSStatus = SMS_Status.SMS_Status_PendingSend;
                    _objReminder1.SMSType = SMS_Type.SMS_Reminder1;
                    // Schedule values are copied only when the date is above DateTime.MinValue and
                    // the value is below DateTime.MaxValue. Otherwise the two controls keep their
                    // previous values.
                    if (_objReminder1.SMSScheduled.Date > System.DateTime.MinValue)
                    {
                        if (_objReminder1.SMSScheduled < System.DateTime.MaxValue)
                        {
                            // The SS control receives only the date part, while the dt control
                            // receives the full date and time.
                            SSScheduled.Value = _objReminder1.SMSScheduled.Date;
                            dtScheduled.Value = _objReminder1.SMSScheduled;
                        }
                    }
                    if (_objReminder1.SMSExpire.Date > System.DateTime.MinValue)
                    {
                        if (_objReminder1.SMSExpire < DateTime.MaxValue)
                        {
                            SSExpire.Value = _objReminder1.SMSExpire.Date;
                            dtExpire.Value = _objReminder1.SMSExpire;
                        }
                    }
                    // The hours are derived from the control's value, not from the SMS object, so
                    // an uncopied schedule falls back to whatever the control already held.
                    // Example: a start of 14:00 and a schedule of 10:30 the same day give 3.5. A
                    // schedule after the start gives a negative number.
                    timeSpan = _activityStart - dtScheduled.Value;
                    txtHoursBefore_1.Text = timeSpan.TotalHours.ToString();
                }
            }

            // This block repeats the steps for the second reminder, using the panel 2 controls and
            // txtHoursBefore_2.
            if (!chk2.Checked)
            {
                _objReminder2 = _sms.SetupSMS(SMS_Type.SMS_Reminder2, _booking_customerID, _booking_employeeID, _booking_businessID,
                _activityStart, _activityEnd, 0, 0);

                if (_objReminder2 == null)
                {
                    chk2.Enabled = false;
                    Panel2.Enabled = false;
                }
                else
                {
                    _objReminder2.SMSDirty = true;
                    _objReminder2.SMSBookingID = _bookingID;
                    txtSMSText2.Text = _objReminder2.SMSText;
                    _objReminder2.SMSStatus = SMS_Status.SMS_Status_PendingSend;
                    _objReminder2.SMSType = SMS_Type.SMS_Reminder2;
                    if (_objReminder2.SMSScheduled.Date > System.DateTime.MinValue)
                    {
                        if (_objReminder2.SMSScheduled < System.DateTime.MaxValue)
                        {
                            SSScheduled2.Value = _objReminder2.SMSScheduled.Date;
                            dtScheduled2.Value = _objReminder2.SMSScheduled;
                        }
                    }
                    if (_objReminder2.SMSExpire.Date > System.DateTime.MinValue)
                    {
                        if (_objReminder2.SMSExpire < DateTime.MaxValue)
                        {
                            SSExpire2.Value = _objReminder2.SMSExpire.Date;
                            dtExpire2.Value = _objReminder2.SMSExpire;
                        }
                    }
                    timeSpan = _activityStart - dtScheduled2.Value;
                    txtHoursBefore_2.Text = timeSpan.TotalHours.ToString();
                }
            }

            // This block repeats the steps for the third reminder, using the panel 3 controls and
            // txtHoursBefore_3.
            if (!chk3.Checked)
            {
                _objReminder3 = _sms.SetupSMS(SMS_Type.SMS_Reminder3, _booking_customerID,
                    _booking_employeeID, _booking_businessID, _activityStart, _activityEnd, 0, 0);

                if (_objReminder3 == null)
                {
                    chk3.Enabled = false;
                    Panel3.Enabled = false;
                }
                else
                {
                    _objReminder3.SMSDirty = true;
                    _objReminder3.SMSBookingID = _bookingID;
                    txtSMSText3.Text = _objReminder3.SMSText;
                    _objReminder3.SMSStatus = SMS_Status.SMS_Status_PendingSend;
                    _objReminder3.SMSType = SMS_Type.SMS_Reminder3;
                    if (_objReminder3.SMSScheduled.Date > System.DateTime.MinValue)
                    {
                        if (_objReminder3.SMSScheduled < System.DateTime.MaxValue)
                        {
                            SSScheduled3.Value = _objReminder3.SMSScheduled.Date;
                            dtScheduled3.Value = _objReminder3.SMSScheduled;
                        }
                    }
                    if (_objReminder3.SMSExpire.Date > System.DateTime.MinValue)
                    {
                        if (_objReminder3.SMSExpire < DateTime.MaxValue)
                        {
                            SSExpire3.Value = _objReminder3.SMSExpire.Date;
                            dtExpire3.Value = _objReminder3.SMSExpire;
                        }
                    }
                    timeSpan = _activityStart - dtScheduled3.Value;
                    txtHoursBefore_3.Text = timeSpan.TotalHours.ToString();
                }
            }

            // The post-booking message measures its offset from the activity end instead of the
            // start.
            if (!chk4.Checked)
            {
                _objPostReminder = _sms.SetupSMS(SMS_Type.SMS_PostReminder, _booking_customerID,
                    _booking_employeeID, _booking_businessID, _activityStart, _activityEnd, 0, 0);

                if (_objPostReminder == null)
                {
                    chk4.Enabled = false;
                    Panel4.Enabled = false;
                    // This return is in the last block, so leaving early here skips only the
                    // post-booking panel's own filling.
                    return;
                }

                _objPostReminder.SMSDirty = true;
                _objPostReminder.SMSBookingID = _bookingID;
                txtSMSText4.Text = _objPostReminder.SMSText;
                _objPostReminder.SMSStatus = SMS_Status.SMS_Status_PendingSend;
                _objPostReminder.SMSType = SMS_Type.SMS_PostReminder;

                if (_objPostReminder.SMSScheduled.Date > System.DateTime.MinValue)
                {
                    if (_objPostReminder.SMSScheduled < System.DateTime.MaxValue)
                    {
                        SSScheduled4.Value = _objPostReminder.SMSScheduled.Date;
                        dtScheduled4.Value = _objPostReminder.SMSScheduled;
                    }
                }
                if (_objPostReminder.SMSExpire.Date > System.DateTime.MinValue)
                {
                    if (_objPostReminder.SMSExpire < DateTime.MaxValue)
                    {
                        SSExpire4.Value = _objPostReminder.SMSExpire.Date;
                        dtExpire4.Value = _objPostReminder.SMSExpire;
                    }
                }

                // Any schedule at or before the activity end shows as zero hours, so this box is
                // never negative. Example: an end of 16:00 and a schedule of 10:00 the next day
                // give 18.
                if (dtScheduled4.Value <= _activityEnd)
                    timeSpan = new TimeSpan(0, 0, 0);
                else
                    timeSpan = dtScheduled4.Value - _activityEnd;

                txtHoursAfter.Text = timeSpan.TotalHours.ToString();
            }
        }

        /// <summary>
        /// Acts only when the message status is Sent or Received, and it picks the panel by SMS
        /// type. The first panel serves the Reminder1, Notification, Reminder4 and SetMobile types.
        /// The text becomes read-only, the schedule controls show the sent time under a "sent"
        /// caption, and the expiry row is hidden. The result and received rows move up and the
        /// checkbox is disabled. Any other type or status leaves the form unchanged.
        /// </summary>
        private void DisableControls(DataSMS objSMS)
        {
            if (objSMS.SMSStatus == SMS_Status.SMS_Status_Sent || objSMS.SMSStatus == SMS_Status.SMS_Status_Received)
            {
                switch (objSMS.SMSType)
                {
                    case SMS_Type.SMS_Reminder1:
                    case SMS_Type.SMS_Notification:
                    case SMS_Type.SMS_Reminder4:
                    case SMS_Type.SMS_SetMobile:
                        txtSMSText.ReadOnly = true;
                        lblScheduled.Text = Properties.Resources.ResText_SMSSent;
                        SSScheduled.Value = objSMS.SMSSent.Date;
                        dtScheduled.Value = objSMS.SMSSent;
                        lblScheduledTo.Visible = false;
                        SSExpire.Visible = false;
                        dtExpire.Visible = false;
                        // Order matters here. lblResult must take lblReceived's old Top before
                        // lblReceived moves up to the hidden lblScheduledTo row, or both labels
                        // would end on the same row. Each text box copies its label's new Top so
                        // the two stay aligned.
                        lblResult.Top = lblReceived.Top;
                        txtResult.Top = lblResult.Top;
                        lblReceived.Top = lblScheduledTo.Top;
                        txtReceived.Top = lblReceived.Top;
                        // Disabling the checkbox stops a sent message from being switched off or
                        // rescheduled.
                        chk1.Enabled = false;
                        break;
                    case SMS_Type.SMS_Reminder2:
                        txtSMSText2.ReadOnly = true;
                        lblScheduled2.Text = Properties.Resources.ResText_SMSSent;
                        SSScheduled2.Value = objSMS.SMSSent.Date;
                        dtScheduled2.Value = objSMS.SMSSent;
                        lblScheduledTo2.Visible = false;
                        SSExpire2.Visible = false;
                        dtExpire2.Visible = false;
                        // Rows move up in the same order as in the first panel, using this
                        // panel's own controls.
                        lblResult2.Top = lblReceived2.Top;
                        txtResult2.Top = lblResult2.Top;
                        lblReceived2.Top = lblScheduledTo2.Top;
                        txtReceived2.Top = lblReceived2.Top;
                        chk2.Enabled = false;
                        break;
                    case SMS_Type.SMS_Reminder3:
                        txtSMSText3.ReadOnly = true;
                        lblScheduled3.Text = Properties.Resources.ResText_SMSSent;
                        SSScheduled3.Value = objSMS.SMSSent.Date;
                        dtScheduled3.Value = objSMS.SMSSent;
                        lblScheduledTo3.Visible = false;
                        SSExpire3.Visible = false;
                        dtExpire3.Visible = false;
                        lblResult3.Top = lblReceived3.Top;
                        txtResult3.Top = lblResult3.Top;
                        lblReceived3.Top = lblScheduledTo3.Top;
                        txtReceived3.Top = lblReceived3.Top;
                        chk3.Enabled = false;
                        break;
                    // The post-booking panel is locked in the same way as the first panel, with
                    // the same row order.
                    case SMS_Type.SMS_PostReminder:
                        txtSMSText4.ReadOnly = true;
                        lblScheduled4.Text = Properties.Resources.ResText_SMSSent;
                        SSScheduled4.Value = objSMS.SMSSent.Date;
                        dtScheduled4.Value = objSMS.SMSSent;
                        lblScheduledTo4.Visible = false;
                        SSExpire4.Visible = false;
                        dtExpire4.Visible = false;
                        lblResult4.Top = lblReceived4.Top;
                        txtResult4.Top = lblResult4.Top;
                        lblReceived4.Top = lblScheduledTo4.Top;
                        txtReceived4.Top = lblReceived4.Top;
                        chk4.Enabled = false;
                        break;
                }
            }
        }


        #endregion

        #region Public methods

        /// <summary>
        /// Sets every caption on the form from resources. The checkbox captions pass through
        /// GetRightText, and the "sends" and "expires" captions pass through GetLeftText. Any
        /// exception is caught and ignored, so the captions after the failing line keep their
        /// designer text.
        /// </summary>
        public override void Translate()
        {
            try
            {
                Text = OPUS.UI.General.Properties.Resources.ResText_SMS;
                chk1.Text = Functions.GetRightText(Properties.Resources.ResText_SMSType_Reminder1);
                lblResult.Text = Properties.Resources.frmSMS_lblResult_Text;
                lblScheduledTo.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSExpires);
                lblCreated.Text = Properties.Resources.ResText_SMSCreated;
                lblMessage.Text = Properties.Resources.frmSMS_lblMessage_Text;
                // The status caption is looked up by key through GetString, passing "Status" and
                // false, instead of through a typed resource property like its neighbours.
                lblState.Text = GetString("ResText_Status", "Status", false);
                lblScheduled.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSSends);
                lblReceived.Text = Properties.Resources.ResText_SMSReceived;
                chk2.Text = Functions.GetRightText(Properties.Resources.ResText_SMSType_Reminder2);
                lblResult2.Text = Properties.Resources.frmSMS_lblResult_Text;
                lblScheduledTo2.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSExpires);
                lblCreated2.Text = Properties.Resources.ResText_SMSCreated;
                lblMessage2.Text = Properties.Resources.frmSMS_lblMessage_Text;
                lblState2.Text = GetString("ResText_Status", "Status", false);
                lblScheduled2.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSSends);
                lblReceived2.Text = Properties.Resources.ResText_SMSReceived;
                chk3.Text = Functions.GetRightText(Properties.Resources.ResText_SMSType_Reminder3);
                lblResult3.Text = Properties.Resources.frmSMS_lblResult_Text;
                lblScheduledTo3.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSExpires);
                lblCreated3.Text = Properties.Resources.ResText_SMSCreated;
                lblMessage3.Text = Properties.Resources.frmSMS_lblMessage_Text;
                lblState3.Text = GetString("ResText_Status", "Status", false);
                lblScheduled3.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSSends);
                lblReceived3.Text = Properties.Resources.ResText_SMSReceived;
                // The fourth checkbox uses the post-booking caption, matching the SMS_PostReminder
                // message built for that panel.
                chk4.Text = Functions.GetRightText(Properties.Resources.ResText_SMSType_PostBooking);
                lblResult4.Text = Properties.Resources.frmSMS_lblResult_Text;
                lblScheduledTo4.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSExpires);
                lblCreated4.Text = Properties.Resources.ResText_SMSCreated;
                lblMessage4.Text = Properties.Resources.frmSMS_lblMessage_Text;
                lblState4.Text = GetString("ResText_Status", "Status", false);
                lblScheduled4.Text = Functions.GetLeftText(Properties.Resources.ResText_SMSSends);
                lblReceived4.Text = Properties.Resources.ResText_SMSReceived;
                lblMobileNo.Text = OPUS.UI.General.Properties.Resources.ResText_Mobile;
                lblTo.Text = Properties.Resources.frmSMS_lblTo_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                cmdReply.Text = Properties.Resources.frmSMS_cmdReply_Text;
                cmdGetDefault.Text = Properties.Resources.frmSMS_cmdGetDefault_Text;
                cmdSend.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                lblSend_1.Text = Properties.Resources.frmSMS_lblSend_Text;
                lblSend_2.Text = Properties.Resources.frmSMS_lblSend_Text;
                lblSend_3.Text = Properties.Resources.frmSMS_lblSend_Text;
                lblSend_4.Text = Properties.Resources.frmSMS_lblSend_Text;
                lblHoursBefore_1.Text = Properties.Resources.frmSMS_lblHoursBefore_Text;
                lblHoursBefore_2.Text = Properties.Resources.frmSMS_lblHoursBefore_Text;
                lblHoursBefore_3.Text = Properties.Resources.frmSMS_lblHoursBefore_Text;
                lblHoursAfter.Text = Properties.Resources.frmSMS_lblHoursAfter_Text;

                // The guardian labels and the per-panel counter captions for remaining characters
                // and SMS count are set once each, outside the per-panel groups above.
                lblGuardian1.Text = Properties.Resources.frmSMS_Guardian1_Text;
                lblGuardian2.Text = Properties.Resources.frmSMS_Guardian2_Text;
                lblRemainingCharacters1.Text = Properties.Resources.frmSMS_lblRemainingCharacters;
                lblRemainingCharacters2.Text = Properties.Resources.frmSMS_lblRemainingCharacters;
                lblRemainingCharacters3.Text = Properties.Resources.frmSMS_lblRemainingCharacters;
                lblRemainingCharacters4.Text = Properties.Resources.frmSMS_lblRemainingCharacters;
                lblNumberOfSms1.Text = Properties.Resources.frmSMS_lblNumberOfSms;
                lblNumberOfSms2.Text = Properties.Resources.frmSMS_lblNumberOfSms;
                lblNumberOfSms3.Text = Properties.Resources.frmSMS_lblNumberOfSms;
                lblNumberOfSms4.Text = Properties.Resources.frmSMS_lblNumberOfSms;
            }
            catch { }
        }
        #endregion

        #region Events

        /// <summary>
        /// Closes with Cancel and without calling ModifySMS, so the caller can tell from
        /// GetSMSResult that nothing was confirmed.
        /// </summary>
        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// Failed validation returns with the form still open, and ModifySMS is not called. On
        /// success ModifySMS runs before DialogResult is set to OK and the form closes.
        /// </summary>
        private void cmdSend_Click(object sender, System.EventArgs e)
        {
            if (!(ValidateMobileNumbers()))
            {
                return;
            }

            ModifySMS();

            this.DialogResult = DialogResult.OK;
            this.Close();
        }


        /// <summary>
        /// Returns false after showing a message for the first number that fails. CheckMobile
        /// receives each number by ref, and the value it hands back is written into the text box,
        /// so a passing number is stored in the form CheckMobile returns.
        /// </summary>
        private bool ValidateMobileNumbers()
        {
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
            {
                // In guardian mode an empty main number is allowed only when at least one guardian
                // checkbox is ticked.
                if (string.IsNullOrEmpty(txtMobileNo.Text) && !chkGuardianSMS1.Checked && !chkGuardianSMS2.Checked)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmSMS_ErrMsg_NoValidNumber);
                    return false;
                }

                string errorMsg = "";
                string mobilePhone = txtMobileNo.Text;
                // The main number is checked only when it is not empty, since a guardian number
                // may be the only recipient.
                if (!string.IsNullOrEmpty(mobilePhone))
                {
                    if (!_sms.CheckMobile(ref mobilePhone, ref errorMsg))
                    {
                        UserMessage.ShowInformation(errorMsg);
                        return false;
                    }
                    txtMobileNo.Text = mobilePhone;
                }
                

                // A guardian number is validated only when its checkbox is ticked, and an unticked
                // guardian's text is ignored.
                if (chkGuardianSMS1.Checked)
                {
                    // errorMsg is reset before each call because CheckMobile receives it by ref
                    // and may have filled it earlier.
                    errorMsg = "";
                    mobilePhone = txtMobileNoGuardian1.Text;
                    if (!_sms.CheckMobile(ref mobilePhone, ref errorMsg))
                    {
                        // Guardian failures show a fixed guardian message instead of the text
                        // CheckMobile put in errorMsg.
                        UserMessage.ShowInformation(Properties.Resources.frmSMS_ErrMsg_NoValidNumberGuardian);
                        return false;
                    }
                    txtMobileNoGuardian1.Text = mobilePhone;
                }
                if (chkGuardianSMS2.Checked)
                {
                    errorMsg = "";
                    mobilePhone = txtMobileNoGuardian2.Text;
                    if (!_sms.CheckMobile(ref mobilePhone, ref errorMsg))
                    {
                        UserMessage.ShowInformation(Properties.Resources.frmSMS_ErrMsg_NoValidNumberGuardian);
                        return false;
                    }
                    txtMobileNoGuardian2.Text = mobilePhone;

                }
            }
            else
            {
                // Without guardian messaging the main number is always passed to CheckMobile, even
                // when it is empty.
                string errorMsg = "";
                string mobilePhone = txtMobileNo.Text;
                if (!_sms.CheckMobile(ref mobilePhone, ref errorMsg))
                {
                    UserMessage.ShowInformation(errorMsg);
                    return false;
                }
                txtMobileNo.Text = mobilePhone;
            }
            return true;
        }

        /// <summary>
        /// Meant to be read after the dialog closes, since DialogResult is set only by the send and
        /// cancel handlers. The list is the form's own _dataSMS reference.
        /// </summary>
        public SendSMSResult GetSMSResult()
        {
            SendSMSResult result = new SendSMSResult();
            result.dialogResult = this.DialogResult;
            result.smsList = this._dataSMS;
            return result;
        }

        /// <summary>
        /// One handler serves all four reminder checkboxes and tells them apart by control name. It
        /// flips the panel's current Enabled state instead of reading the box's Checked value.
        /// </summary>
        private void chkReminder_CheckedChanged(object sender, System.EventArgs e)
        {
            // While _loadingLocalData is set, programmatic check changes neither toggle panels nor
            // call AddReminderTypes.
            if (_loadingLocalData)
                return;

            switch (((CheckBox)sender).Name)
            {
                case "chk1":
                    Panel1.Enabled = !(Panel1.Enabled);
                    break;

                case "chk2":
                    Panel2.Enabled = !(Panel2.Enabled);
                    break;
                case "chk3":
                    Panel3.Enabled = !(Panel3.Enabled);
                    break;
                case "chk4":
                    Panel4.Enabled = !(Panel4.Enabled);
                    break;
            }

            // AddReminderTypes runs after every handled change, including a sender whose name
            // matches none of the cases.
            this.AddReminderTypes();
        }
        #endregion
    }
}
