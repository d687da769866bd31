/*
 * Belongs to the frmSMS form and edits the SMS messages attached to a booking through four message
 * groups, each with a checkbox, a text box and date/time pickers for send and expiry. On save,
 * ModifySMS copies the form values into every editable DataSMS in _dataSMS, marks unchecked ones
 * for deletion, then turns the first checked record of each group into one new copy per phone
 * number that GetMobileNumbersFromForm collects from the patient and guardian fields. The other
 * handlers fill that form state: hour offsets set the send pickers, default texts are regenerated,
 * replies are shown, and per-group character counters are refreshed. All methods share _dataSMS,
 * the _sms helper and the group controls.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;


namespace OPUS.UI.Main
{
	/// <summary>
	/// Summary description for frmSMS.
	/// </summary>
	public partial class frmSMS : frmBase
	{
        #region METHODS
        #region Save
        /// <summary>
        /// Save step for the form. _dataSMS ends up holding the contents of _smsToDelete followed
        /// by the fanned-out copies, so a caller that persists it after this method sees those
        /// records.
        /// </summary>
        private void ModifySMS()
        {
            var opusGlobal = OpusGlobal.Instance();
            // Must run before the loop so that newly checked groups already have a record for the
            // loop to fill with form values.
            AddReminderTypes();

            if (_dataSMS.Count != 0)
            {
                // Tracks which business was last checked against the SMS service, so the loop
                // re-checks only when SMSBusiness_ID changes.
                int currentEntityId = opusGlobal.ActiveBusiness.ActorID;
                // A failed check returns before _dataSMS is rebuilt, so the list keeps its old
                // items. Records processed before the failing one keep the form values already
                // written into them.
                if (_checkSMSService && !_sms.IsServiceStateOK(opusGlobal.ActiveBusiness.ActorID, true))
                {
                    // Avbryt lagring av bestilling hvis status ikke er greit!
                    return;
                }
                // Each group's Enabled state is captured once. Only the first matching record of a
                // group is cloned for the fan-out step, and only if that group's checkbox was
                // enabled.
                bool createdForReminder1 = chk1.Enabled;
                bool createdForReminder2 = chk2.Enabled;
                bool createdForReminder3 = chk3.Enabled;
                bool createdForReminder4 = chk4.Enabled;

                // Holds at most four templates, one per group, which are later duplicated for each
                // phone number.
                List<DataSMS> smsForFurtherReminderWithAllMobileNos = new List<DataSMS>();
                foreach (DataSMS dataSMS in _dataSMS)
                {
                    if (dataSMS == null) continue;
                    if (_checkSMSService && dataSMS.SMSBusiness_ID != currentEntityId)
                    {
                        currentEntityId = dataSMS.SMSBusiness_ID;
                        if (!_sms.IsServiceStateOK(currentEntityId, true))
                        {
                            // Avbryt lagring av bestilling hvis status ikke er greit!
                            return;
                        }
                    }

                    // Group 1 (chk1, txtSMSText, SSScheduled/dtScheduled) serves four types. The
                    // other three types map to one group each.
                    switch (dataSMS.SMSType)
                    {
                        case SMS_Type.ReminderSMS_1:
                        case SMS_Type.ReminderSMS:
                        case SMS_Type.InviteSMS:
                        case SMS_Type.PaySMS:
                            // Må ikke slette meldinger med status sendt eller bekreftet
                            if (dataSMS.SMSID <= 0 || dataSMS.SMSID > 0 && dataSMS.SMSStatus != SMS_Status.Confirmed &&
                                dataSMS.SMSStatus != SMS_Status.Sent)
                            {
                                if (chk1.Checked)
                                {
                                    dataSMS.SMSReceivers = txtMobileNo.Text;
                                    dataSMS.SMSText = txtSMSText.Text;
                                    // The date comes from the SS picker and the hour and minute
                                    // from the dt picker, with seconds set to zero. Example: SS =
                                    // 5 March and dt = 08:30 give 5 March 08:30:00.
                                    dataSMS.SMSScheduled = new DateTime(SSScheduled.Value.Year, SSScheduled.Value.Month,
                                        SSScheduled.Value.Day, dtScheduled.Value.Hour, dtScheduled.Value.Minute, 0);
                                    dataSMS.SMSExpire = new DateTime(SSExpire.Value.Year, SSExpire.Value.Month,
                                        SSExpire.Value.Day, dtExpire.Value.Hour, dtExpire.Value.Minute, 0);

                                    // Zeroes the seconds of SMSCreated before the clone is taken,
                                    // so the copies carry the truncated value.
                                    SetCreated(dataSMS);

                                    if (createdForReminder1)
                                    {
                                        // The clone holds the form values just written. Setting
                                        // the flag to false keeps any later record of the same
                                        // group from adding a second template.
                                        smsForFurtherReminderWithAllMobileNos.Add(dataSMS.Clone());
                                        createdForReminder1 = false;
                                    }
                                }
                                else
                                {
                                    // Remove SMS
                                    dataSMS.Delete = true;
                                }

                                // Set for every editable record of the group, both updated and
                                // deleted ones.
                                dataSMS.SMSDirty = true;
                            }
                            break;
                        case SMS_Type.ReminderSMS_2:
                            // Må ikke slette meldinger med status sendt eller bekreftet
                            if (dataSMS.SMSID <= 0 || dataSMS.SMSID > 0 && dataSMS.SMSStatus != SMS_Status.Confirmed &&
                                dataSMS.SMSStatus != SMS_Status.Sent)
                            {
                                // Same pattern as group 1, using the second set of controls. The
                                // receiver is still the main txtMobileNo for every group.
                                if (chk2.Checked)
                                {
                                    dataSMS.SMSReceivers = txtMobileNo.Text;
                                    dataSMS.SMSText = txtSMSText2.Text;
                                    dataSMS.SMSScheduled = new DateTime(SSScheduled2.Value.Year, SSScheduled2.Value.Month,
                                        SSScheduled2.Value.Day, dtScheduled2.Value.Hour, dtScheduled2.Value.Minute, 0);
                                    dataSMS.SMSExpire = new DateTime(SSExpire2.Value.Year, SSExpire2.Value.Month,
                                        SSExpire2.Value.Day, dtExpire2.Value.Hour, dtExpire2.Value.Minute, 0);

                                    SetCreated(dataSMS);

                                    if (createdForReminder2)
                                    {
                                        smsForFurtherReminderWithAllMobileNos.Add(dataSMS.Clone());
                                        createdForReminder2 = false;
                                    }
                                }
                                else
                                {
                                    // Remove SMS
                                    dataSMS.Delete = true;
                                }

                                dataSMS.SMSDirty = true;
                            }
                            break;
                        case SMS_Type.InviteReplySMS_1:
                            // Må ikke slette meldinger med status sendt eller bekreftet
                            if (dataSMS.SMSID <= 0 || dataSMS.SMSID > 0 && dataSMS.SMSStatus != SMS_Status.Confirmed &&
                                dataSMS.SMSStatus != SMS_Status.Sent)
                            {
                                // Third group, filled from txtSMSText3 and the third set of
                                // pickers.
                                if (chk3.Checked)
                                {
                                    dataSMS.SMSReceivers = txtMobileNo.Text;
                                    dataSMS.SMSText = txtSMSText3.Text;
                                    dataSMS.SMSScheduled = new DateTime(SSScheduled3.Value.Year, SSScheduled3.Value.Month,
                                        SSScheduled3.Value.Day, dtScheduled3.Value.Hour, dtScheduled3.Value.Minute, 0);
                                    dataSMS.SMSExpire = new DateTime(SSExpire3.Value.Year, SSExpire3.Value.Month,
                                        SSExpire3.Value.Day, dtExpire3.Value.Hour, dtExpire3.Value.Minute, 0);

                                    SetCreated(dataSMS);

                                    if (createdForReminder3)
                                    {
                                        smsForFurtherReminderWithAllMobileNos.Add(dataSMS.Clone());
                                        createdForReminder3 = false;
                                    }
                                }
                                else
                                {
                                    // Remove SMS
                                    dataSMS.Delete = true;
                                }

                                dataSMS.SMSDirty = true;
                            }
                            break;

                        case SMS_Type.PayReminderSMS:
                            // Må ikke slette meldinger med status sendt eller bekreftet
                            if (dataSMS.SMSID <= 0 || dataSMS.SMSID > 0 && dataSMS.SMSStatus != SMS_Status.Confirmed &&
                                dataSMS.SMSStatus != SMS_Status.Sent)
                            {
                                // Fourth group. Its pickers are usually set by txtHoursAfter_Leave
                                // from the activity end.
                                if (chk4.Checked)
                                {
                                    dataSMS.SMSReceivers = txtMobileNo.Text;
                                    dataSMS.SMSText = txtSMSText4.Text;
                                    dataSMS.SMSScheduled = new DateTime(SSScheduled4.Value.Year, SSScheduled4.Value.Month,
                                        SSScheduled4.Value.Day, dtScheduled4.Value.Hour, dtScheduled4.Value.Minute, 0);
                                    dataSMS.SMSExpire = new DateTime(SSExpire4.Value.Year, SSExpire4.Value.Month,
                                        SSExpire4.Value.Day, dtExpire4.Value.Hour, dtExpire4.Value.Minute, 0);

                                    SetCreated(dataSMS);

                                    if (createdForReminder4)
                                    {
                                        smsForFurtherReminderWithAllMobileNos.Add(dataSMS.Clone());
                                        createdForReminder4 = false;
                                    }
                                }
                                else
                                {
                                    // Remove SMS
                                    dataSMS.Delete = true;
                                }

                                dataSMS.SMSDirty = true;
                            }
                            break;
                    }
                    // Runs for every record, including locked ones and types outside the switch. A
                    // record whose SMSCreated is MinValue stays MinValue after SetCreated
                    // (00:00:00 has no seconds to drop), so it gets the current time here.
                    if (dataSMS.SMSCreated == DateTime.MinValue)
                        dataSMS.SMSCreated = DateTime.Now;
                }

                var smsForReminderWithAllMobileNos = new List<DataSMS>();

                // Fan-out: each template becomes one copy per phone number. Example: two checked
                // groups and three numbers (patient plus two guardians) give six copies.
                if (smsForFurtherReminderWithAllMobileNos.Count > 0)
                {
                    var unverifiedGuardianMobileNos = new List<string>();
                    // May show a confirmation dialog about unverified guardians. Numbers the user
                    // declines are left out of both lists.
                    var mobileNumbersFromForm = GetMobileNumbersFromForm(unverifiedGuardianMobileNos);
                    foreach (DataSMS dataSMS in smsForFurtherReminderWithAllMobileNos)
                    {
                        var duplicatedSmsWithDifferentMobileNos = new List<DataSMS>();
                        foreach (string mobileNumber in mobileNumbersFromForm)
                        {
                            var clone = dataSMS.Clone();
                            // SMSID = 0 makes every copy a new record, even when its template was
                            // an existing saved message. Delete is cleared because the copies are
                            // new sends.
                            clone.Delete = false;
                            clone.SMSID = 0;
                            clone.SMSReceivers = mobileNumber;
                            // Only numbers recorded as unverified by GetMobileNumbersFromForm are
                            // flagged on their copy.
                            clone.ToUnverifiedGuardian = unverifiedGuardianMobileNos.Contains(mobileNumber);
                            duplicatedSmsWithDifferentMobileNos.Add(clone);
                        }
                        smsForReminderWithAllMobileNos.AddRange(duplicatedSmsWithDifferentMobileNos);
                    }
                }


                // The edited originals are not re-added here. Only _smsToDelete and the new
                // per-number copies remain in the list.
                _dataSMS.Clear();
                _dataSMS.AddRange(_smsToDelete);
                _dataSMS.AddRange(smsForReminderWithAllMobileNos);
            }
        }

        /// <summary>
        /// Rebuilds SMSCreated from its year to its minute with seconds set to zero, which also
        /// drops milliseconds. Example: 10:15:42.300 becomes 10:15:00.
        /// </summary>
        private void SetCreated(DataSMS objSMS)
        {
            // To Preserve original seconds
            objSMS.SMSCreated = new DateTime(objSMS.SMSCreated.Year, objSMS.SMSCreated.Month, objSMS.SMSCreated.Day,
                objSMS.SMSCreated.Hour, objSMS.SMSCreated.Minute, 0);
        }

        /// <summary>
        /// Adds the form's prepared record for each group that is checked and enabled and has no
        /// record of its type yet. Without a booking (_bookingID 0) nothing is added.
        /// </summary>
        private void AddReminderTypes()
        {
            if (_bookingID == 0L)
            {
                return;
            }
            // Only ReminderSMS_1 is looked for here. A group-1 message stored under another of its
            // four types does not stop _objReminder1 from being added.
            if (chk1.Checked && chk1.Enabled && !smsTypeExists(SMS_Type.ReminderSMS_1))
                _dataSMS.Add(_objReminder1);
            if (chk2.Checked && chk2.Enabled && !smsTypeExists(SMS_Type.ReminderSMS_2))
                _dataSMS.Add(_objReminder2);
            if (chk3.Checked && chk3.Enabled && !smsTypeExists(SMS_Type.InviteReplySMS_1))
                _dataSMS.Add(_objReminder3);
            if (chk4.Checked && chk4.Enabled && !smsTypeExists(SMS_Type.PayReminderSMS))
                _dataSMS.Add(_objPostReminder);
        }

        /// <summary>
        /// Linear scan over _dataSMS by SMSType. Every item is cast to DataSMS, so the list must
        /// hold only DataSMS.
        /// </summary>
        private bool smsTypeExists(SMS_Type type)
        {
            for (int i = 0; _dataSMS.Count > i; i++)
            {
                if (((DataSMS)_dataSMS[i]).SMSType == type)
                    return true;
            }
            return false;
        }
        #endregion

        private void cmdSetup_Click(object sender, EventArgs e)
		{
			// The settings dialog is modal. Reloading only starts after it closes.
			var objSMSSetting = new frmSMSSetting();
			objSMSSetting.ShowDialog(this);
			// Reloads the booking's messages from the service and replaces _dataSMS, so any
			// unsaved edits in the form are discarded before IniSMS redraws it.
			DataSet dsSMS = _sms.GetSMSByBookingID(_bookingID);
            _dataSMS = _sms.ConvertSMSDataSetToArrayList(dsSMS, _bookingID, SMS_Type.ReminderSMS);
            IniSMS();
		}

		/// <summary>
		/// Replaces each group's text box with the default template, built by _sms for the record's
		/// customer, employee, business and activity start.
		/// </summary>
		private void cmdGetDefault_Click(object sender, EventArgs e)
		{
			if (_dataSMS.Count != 0)
			{
				foreach (DataSMS objSMS in _dataSMS)
				{
					switch(objSMS.SMSType)
					{
						case SMS_Type.ReminderSMS_1:
						case SMS_Type.ReminderSMS:
						case SMS_Type.InviteSMS:
						case SMS_Type.PaySMS:
							// A disabled panel is left alone. When several records map to the same
							// group, the last one processed sets the text.
							if (Panel1.Enabled)
							{
                                // Må ikke sette opp tekst på meldinger med status sendt eller bekreftet
                                if (objSMS.SMSID <= 0 || objSMS.SMSID > 0 && objSMS.SMSStatus != SMS_Status.Confirmed && objSMS.SMSStatus != SMS_Status.Sent)
								{
									txtSMSText.Text = _sms.SetupSMSText(objSMS.SMSCustomer_ID, objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, _sms.GetDefaultSMSText(objSMS.SMSType), objSMS.SMSType);
								}
							}
							break;
						case SMS_Type.ReminderSMS_2:
							if (Panel2.Enabled)
							{
								// Må ikke sette opp tekst på meldinger med status sendt eller bekreftet
								if (objSMS.SMSID <= 0 || objSMS.SMSID > 0 && objSMS.SMSStatus != SMS_Status.Confirmed && objSMS.SMSStatus != SMS_Status.Sent)
								{
									txtSMSText2.Text = _sms.SetupSMSText(objSMS.SMSCustomer_ID, objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, _sms.GetDefaultSMSText(objSMS.SMSType), objSMS.SMSType);
								}
							}
							break;
						case SMS_Type.InviteReplySMS_1:
							if (Panel3.Enabled)
							{
								// Må ikke sette opp tekst på meldinger med status sendt eller bekreftet
								if (objSMS.SMSID <= 0 || objSMS.SMSID > 0 && objSMS.SMSStatus != SMS_Status.Confirmed && objSMS.SMSStatus != SMS_Status.Sent)
								{
									txtSMSText3.Text = _sms.SetupSMSText(objSMS.SMSCustomer_ID, objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, _sms.GetDefaultSMSText(objSMS.SMSType), objSMS.SMSType);
								}
							}
							break;
						case SMS_Type.PayReminderSMS:
							if (Panel4.Enabled)
							{
								// Må ikke sette opp tekst på meldinger med status sendt eller bekreftet
								if (objSMS.SMSID <= 0 || objSMS.SMSID > 0 && objSMS.SMSStatus != SMS_Status.Confirmed && objSMS.SMSStatus != SMS_Status.Sent)
								{
									txtSMSText4.Text = _sms.SetupSMSText(objSMS.SMSCustomer_ID, objSMS.SMSEmployee_ID, objSMS.SMSBusiness_ID, objSMS.ActivityStart, _sms.GetDefaultSMSText(objSMS.SMSType), objSMS.SMSType);
								}
							}
							break;
					}
				}
			}
		}
		#endregion

		/// <summary>
		/// Shared key filter for the hour boxes. It allows digits, backspace and comma and blocks
		/// every other key, including '-' and '.'.
		/// </summary>
		private void txtHours_KeyPress(object sender, KeyPressEventArgs e)
		{
            var isValid = char.IsDigit(e.KeyChar) || e.KeyChar == '\b' || e.KeyChar == ',';
		    e.Handled = !isValid;
		}

        /// <summary>
        /// Send time = activity start minus the entered hours. Example: start 14:00 and 24 hours
        /// give 14:00 the previous day. Both pickers get the same value because ModifySMS reads the
        /// date from one and the time from the other.
        /// </summary>
        private void txtHoursBefore_1_Leave(object sender, EventArgs e)
        {
            decimal hoursToSend = 0;
            try
            {
                if (ValidateDecimalNumber(txtHoursBefore_1, ref hoursToSend))
                {
                    // The value is already non-negative after ValidateDecimalNumber, so negating
                    // it always moves the send time earlier.
                    DateTime sendDate = _activityStart.AddHours(Convert.ToDouble(-hoursToSend));
                    SSScheduled.Value = sendDate;
                    dtScheduled.Value = sendDate;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same calculation for group 2, writing to its own pair of pickers.
        /// </summary>
        private void txtHoursBefore_2_Leave(object sender, EventArgs e)
        {
            decimal hoursToSend = 0;
            try
            {
                if (ValidateDecimalNumber(txtHoursBefore_2, ref hoursToSend))
                {
                    DateTime sendDate = _activityStart.AddHours(Convert.ToDouble(-hoursToSend));
                    SSScheduled2.Value = sendDate;
                    dtScheduled2.Value = sendDate;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Same calculation for group 3.
        /// </summary>
        private void txtHoursBefore_3_Leave(object sender, EventArgs e)
        {
            decimal hoursToSend = 0;
            try
            {
                if (ValidateDecimalNumber(txtHoursBefore_3, ref hoursToSend))
                {
                    DateTime sendDate = _activityStart.AddHours(Convert.ToDouble(-hoursToSend));
                    SSScheduled3.Value = sendDate;
                    dtScheduled3.Value = sendDate;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

		/// <summary>
		/// Group 4 counts forward from the activity end, not back from the start. Example: end
		/// 16:00 and 2 hours send at 18:00 and expire at 24:00.
		/// </summary>
		private void txtHoursAfter_Leave(object sender, EventArgs e)
		{
            decimal hoursToSend = 0;
            try
            {
				if (ValidateDecimalNumber(txtHoursAfter, ref hoursToSend))
				{
					DateTime sendDate = _activityEnd.AddHours(Convert.ToDouble(hoursToSend));
					SSScheduled4.Value = sendDate;
					dtScheduled4.Value = sendDate;
					// Expiry is fixed at six hours after the computed send time, replacing any
					// value the user set earlier.
					SSExpire4.Value = sendDate.AddHours(6);
					dtExpire4.Value = sendDate.AddHours(6);
				}
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
		}

        /// <summary>
        /// Returns true only when the box holds a parsable number. It then writes the normalised
        /// value back to the box and to hoursToSend.
        /// </summary>
        bool ValidateDecimalNumber(TextBox textBox, ref decimal hoursToSend)
        {
            // While the form loads data, or when the box is blank, nothing is validated and the
            // pickers keep their values.
            if (_loadingLocalData || textBox.Text.Trim() == "")
                return false;
                    
            // Parsing uses the current culture, which matches the comma that txtHours_KeyPress
            // allows. A failed parse warns the user and moves focus back to the box.
            if(!decimal.TryParse(textBox.Text, out hoursToSend))
            {
                UserMessage.ShowWarning(this, Resources.frmSMS_notValidDecimalNumber);
                textBox.Focus();
                return false;
            }
            // Takes the absolute value, caps it at 9999999.99 and rounds to two decimals with the
            // default banker's rounding. Example: "2,345" becomes 2.34 and is shown as "2,34" in a
            // comma-decimal culture.
            hoursToSend = Math.Round(Math.Min(9999999.99M, Math.Abs(hoursToSend)), 2);
            textBox.Text = hoursToSend.ToString();
            return true;
        }

		/// <summary>
		/// Asks the web service for received replies to each message in _dataSMS by its ExternalID.
		/// Only the first reply row is shown, and each message with a reply opens its own dialog.
		/// </summary>
		private void cmdReply_Click(object sender, EventArgs e)
		{	
			try
			{
				DataSet dsSMS = new DataSet();
				for (int i = 0; i < _dataSMS.Count; ++i)
				{
					DataSMS dataSMS = (DataSMS)_dataSMS[i];

                    // dsSMS is replaced on each iteration. The initial empty DataSet is never
                    // read.
                    dsSMS = OpusGlobal.Instance().MainWebService.GetSMSListReceivedByExternalID(dataSMS.ExternalID);

					if (dsSMS.Tables["SMSReply"].Rows.Count > 0)
					{
						UserMessage.ShowInformation(dsSMS.Tables["SMSReply"].Rows[0]["ReplyText"].ToString());
					}
				}
			} 
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Ties cmdSetup to the SMSSetup entity with ReadOnly permission, so the permission
		/// provider decides whether the button is available.
		/// </summary>
		private void SetPermissions()
		{
			// Oppsett av SMS
			PermissionProvider.SetState(cmdSetup, true);
			PermissionProvider.SetEntity(cmdSetup, Entity.SMSSetup );
			PermissionProvider.SetPermission(cmdSetup, Permission.ReadOnly );
		}

        /// <summary>
        /// Compact layout: hides scheduling, status, result, reply and setup controls and leaves
        /// only the first group's panel. The panel is moved into a new 400-pixel first column of
        /// tlpSupply.
        /// </summary>
        private void SetSlimGUI()
        {
            datePanel1.Visible = false;
            lblSend_1.Visible = false;
            txtHoursBefore_1.Visible = false;
            lblHoursBefore_1.Visible = false;
            lblState.Visible = false;
            txtState.Visible = false;
            lblCreated.Visible = false;
            txtCreated.Visible = false;
            lblResult.Visible = false;
            txtResult.Visible = false;
            cmdReply.Visible = false;
            cmdSetup.Visible = false;

            tlpSupply.ColumnStyles.Insert(0, new ColumnStyle(SizeType.Absolute, 400));
            // Panel1 is removed and re-added so that it lands in cell (0, 0) of the newly inserted
            // column.
            tlpSupply.Controls.Remove(chk1);
            tlpSupply.Controls.Remove(Panel1);
            tlpSupply.Controls.Add(Panel1, 0, 0);
            tlpSupply.Anchor = AnchorStyles.Left | AnchorStyles.Top;

            // Justerer pos. for hkj mobilnr
            txtMobileNo.Left = txtSMSText.Left + 13;
            lblMobileNo.Left = lblMessage.Left + 13;

            // justerer størrelse på combokasse med mobilnr.
            txtMobileNo.Size = new Size(150, 23);

            
            // Justerer størrelse på formen
			Size = new Size(387, 250); 

            SetSmsInfoIcon();
        }
        #region Guardian

        /// <summary>
        /// Loads the patient's guardians and fills the guardian phone boxes and SMS checkboxes for
        /// GuardianType 1 and 2. Other guardian types are ignored. Without guardian rows the boxes
        /// keep their previous contents.
        /// </summary>
        private void SetGuardianInfo(int patientID)
        {
            var patient = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.GuardianOnly, patientID);
            // Both names are reset first, so a guardian that is missing or inactive on this load
            // is not treated as unverified later.
            _unverifiedGuardian1Name = null;
            _unverifiedGuardian2Name = null;
            if (patient.Tables["Guardian"].Rows.Count > 0)
            {
                var currentPatientRow = patient.Tables["Patient"].Rows[0];
                _guardianPatientName = ((currentPatientRow["FirstName"]?.ToString() + " " + currentPatientRow["LastName"]?.ToString()).Trim());
                foreach (DataRow guardianRow in patient.Tables["Guardian"].Rows)
                {
                    if (SMS.IsActiveGuardian(guardianRow))
                    {
                        var mobilePhone = guardianRow["Mobile"].ToString();
                        string repairedMobile = "";
						// mobilePhone is passed by reference, so the box shows whatever
						// CheckMobile leaves in it.
						_sms.CheckMobile(ref mobilePhone, ref repairedMobile);
                        // Three-state result: true means the guardian may get SMS, false means
                        // not, and null means unverified. Only null sets guardianName, which
                        // GetMobileNumbersFromForm later reads as the unverified marker.
                        var guardianCanBeSmsed = SMS.GuardianCanReceiveSMS(currentPatientRow, guardianRow);
                        var shallNotAskForConfirmationOfUnverifiedGuardian = guardianCanBeSmsed != false;
                        var guardianName = guardianCanBeSmsed == null ? (guardianRow["FirstName"]?.ToString() + " " + guardianRow["LastName"]?.ToString()).Trim() : null;
                        switch ((int)guardianRow["GuardianType"])
                        {
                            case 1:
                                _unverifiedGuardian1Name = guardianName;
                                txtMobileNoGuardian1.Text = mobilePhone;
                                // Disabled when the guardian cannot get SMS or has no number. It
                                // is only pre-checked when the GuardianSMS column is also true.
                                chkGuardianSMS1.Enabled = shallNotAskForConfirmationOfUnverifiedGuardian && !string.IsNullOrWhiteSpace(txtMobileNoGuardian1.Text);
                                chkGuardianSMS1.Checked = shallNotAskForConfirmationOfUnverifiedGuardian && (bool)guardianRow["GuardianSMS"] && !string.IsNullOrWhiteSpace(txtMobileNoGuardian1.Text);
                                break;
                            case 2:
                                _unverifiedGuardian2Name = guardianName;
                                txtMobileNoGuardian2.Text = mobilePhone;
                                chkGuardianSMS2.Enabled = shallNotAskForConfirmationOfUnverifiedGuardian && !string.IsNullOrWhiteSpace(txtMobileNoGuardian2.Text);
                                chkGuardianSMS2.Checked = shallNotAskForConfirmationOfUnverifiedGuardian && (bool)guardianRow["GuardianSMS"] && !string.IsNullOrWhiteSpace(txtMobileNoGuardian2.Text);
                                break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Collects the receivers: the main number if it is not empty, then each checked guardian
        /// number not already in the list. Unverified guardian numbers are also added to the
        /// caller's collection.
        /// </summary>
        private List<string> GetMobileNumbersFromForm(ICollection<string> unverifiedGuardianMobileNos)
        {
            var mobileNumbersFromForm = new List<string>();
            if(!string.IsNullOrEmpty(txtMobileNo.Text))
            {
                mobileNumbersFromForm.Add(txtMobileNo.Text);
            }
            // When SMS to guardians is disabled, only the main number is returned.
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
            {
                var unverifiedGuardianTexts = new List<string>();
                if (chkGuardianSMS1.Checked && _unverifiedGuardian1Name != null)
                {
                    unverifiedGuardianTexts.Add(SMS.GetUnverifiedGuardianText(_unverifiedGuardian1Name, txtMobileNoGuardian1.Text));
                }
                if (chkGuardianSMS2.Checked && _unverifiedGuardian2Name != null)
                {
                    unverifiedGuardianTexts.Add(SMS.GetUnverifiedGuardianText(_unverifiedGuardian2Name, txtMobileNoGuardian2.Text));
                }
                // A single dialog covers all unverified guardians. When there are none, no dialog
                // is shown and the value is true.
                var askGuardianHasBeenConfirmed = unverifiedGuardianTexts.Count == 0 || SMS.AskSendToUnverifiedGuardians(unverifiedGuardianTexts, _guardianPatientName,false);
                // A verified guardian (name null) is always added when checked. An unverified one
                // is added only if the user confirmed the dialog.
                if (chkGuardianSMS1.Checked && !mobileNumbersFromForm.Contains(txtMobileNoGuardian1.Text) && (_unverifiedGuardian1Name == null | askGuardianHasBeenConfirmed))
                {
                    mobileNumbersFromForm.Add(txtMobileNoGuardian1.Text);
                    if (_unverifiedGuardian1Name != null)
                    {
                        unverifiedGuardianMobileNos.Add(txtMobileNoGuardian1.Text);
                    }
                }
                if (chkGuardianSMS2.Checked && !mobileNumbersFromForm.Contains(txtMobileNoGuardian2.Text) && (_unverifiedGuardian2Name == null | askGuardianHasBeenConfirmed))
                {
                    mobileNumbersFromForm.Add(txtMobileNoGuardian2.Text);
                    if (_unverifiedGuardian2Name != null)
                    {
                        unverifiedGuardianMobileNos.Add(txtMobileNoGuardian2.Text);
                    }
                }
            }

            return mobileNumbersFromForm;
        }        
        #endregion
        #region SmsInfo
        /// <summary>
        /// The four TextChanged handlers each refresh their own group's message-count and
        /// remaining-character display.
        /// </summary>
        private void txtSMSText_TextChanged(object sender, EventArgs e)
        {
            DisplayRemainingCharacters1();
        }

        private void txtSMSText2_TextChanged(object sender, EventArgs e)
        {
            DisplayRemainingCharacters2();
        }

        private void txtSMSText3_TextChanged(object sender, EventArgs e)
        {
            DisplayRemainingCharacters3();
        }

        private void txtSMSText4_TextChanged(object sender, EventArgs e)
        {
            DisplayRemainingCharacters4();
        }

        /// <summary>
        /// _displaySMSInfo computes from the text and writes the results into the given count
        /// label, remaining label and remaining-characters field.
        /// </summary>
        private void DisplayRemainingCharacters1()
        {
            _displaySMSInfo.DisplayRemainingCharacters(txtSMSText.Text, lblNumberOfSms1, lblRemainingCharacters1, edtRemainingCharacters1);
        }

        private void DisplayRemainingCharacters2()
        {
            _displaySMSInfo.DisplayRemainingCharacters(txtSMSText2.Text, lblNumberOfSms2, lblRemainingCharacters2, edtRemainingCharacters2);
        }

        private void DisplayRemainingCharacters3()
        {
            _displaySMSInfo.DisplayRemainingCharacters(txtSMSText3.Text, lblNumberOfSms3, lblRemainingCharacters3, edtRemainingCharacters3);
        }

        private void DisplayRemainingCharacters4()
        {
            _displaySMSInfo.DisplayRemainingCharacters(txtSMSText4.Text, lblNumberOfSms4, lblRemainingCharacters4, edtRemainingCharacters4);
        }

        /// <summary>
        /// Gives all four info pictures the system information icon. One shared ToolTip shows the
        /// same remaining-characters explanation on each.
        /// </summary>
        private void SetSmsInfoIcon()
        {
            this.picSmsInfo1.Image = SystemIcons.Information.ToBitmap();
            this.picSmsInfo2.Image = SystemIcons.Information.ToBitmap();
            this.picSmsInfo3.Image = SystemIcons.Information.ToBitmap();
            this.picSmsInfo4.Image = SystemIcons.Information.ToBitmap();
            var tp = new ToolTip();
            tp.SetToolTip(this.picSmsInfo1, Resources.frmSMS_ToolTip_lblRemainingCharacters);
            tp.SetToolTip(this.picSmsInfo2, Resources.frmSMS_ToolTip_lblRemainingCharacters);
            tp.SetToolTip(this.picSmsInfo3, Resources.frmSMS_ToolTip_lblRemainingCharacters);
            tp.SetToolTip(this.picSmsInfo4, Resources.frmSMS_ToolTip_lblRemainingCharacters);
        }
        #endregion
	}
	}
