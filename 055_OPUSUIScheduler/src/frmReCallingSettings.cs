/*
 * Edits the default recall notification channels for a business or a provider, plus one
 * batch-print option kept in application settings. On construction the form loads a
 * CallingSettings object and turns its StandardNotification flags into check-box states. Saving
 * folds the check boxes back into those flags, writes them to the setting store as text, and
 * persists application settings. The update-existing-patients button saves the same way. It then
 * sends the flags to the scheduler web service, either for patients without recall settings or for
 * all patients.
 */
using System;

namespace OPUS.UI.Scheduler
{
    public class frmReCallingSettings : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Selects which web-service overload is used when patient recall settings are pushed;
        /// Provider also sends the active employee's actor ID.
        /// </summary>
        public enum UpdateForType
        {
            Business = 0,
            Provider = 1,
            // The main window opens this form under these names: from the appointment book's settings menu for the
            // business (an actor), from the user's own parameters for the employee (the provider).
            Actor = Business,
            Employee = Provider
        }

        public enum SettingCode : byte
        {
            Notification = 103
        }
        
        #region Enums

        public enum RecallType
        {
            NotificationType = 4000
        }
        #endregion

        #region Declarations
        /// <summary>
        /// Holds the StandardNotification flag set, the OwnerID sent to the web service, and the
        /// Setting store that Save writes to.
        /// </summary>
        private CallingSettings _callingSettings = new CallingSettings();
        private UpdateForType _updateForType;
        /// <summary>
        /// Chooses the SaveSetting overload in Save: a positive value saves with an owner and
        /// SettingType.Valueless, while zero or a negative value uses the shorter overload.
        /// </summary>
        private int _ownerID;
        private System.ComponentModel.IContainer components = null;
        private OPUS.UI.General.OpusGroupBox opusGroupBoxStandardNotification;
        private OPUS.UI.General.OpusCheckBox opusChkBoxCard;
        private OPUS.UI.General.OpusCheckBox opusChkBoxEmail;
        private OPUS.UI.General.OpusCheckBox opusChkBoxSMS;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private OPUS.UI.General.OpusButton opusBtnUpdateExistingPatient;
        private OPUS.UI.General.OpusButton opusBtnSave;
        private OPUS.UI.General.OpusButton opusBtnCancel;
        private OPUS.UI.General.OpusGroupBox opusGroupBoxBatchPrint;
        private OPUS.UI.General.OpusCheckBox opusCheckBoxShowRebooked;
        private OPUS.UI.General.OpusRadioButton radioRecallSettingAllPatients;
        private OPUS.UI.General.OpusRadioButton radioRecallSetting;
        #endregion

        #region Constructors
        public frmReCallingSettings( UpdateForType updateForType)
        {
            // Controls must exist before the check boxes are set or translated, so this call comes
            // first.
            InitializeComponent();
            InitializeSettings();
            // Runs after InitializeSettings so the check boxes show the loaded flags rather than
            // the designer's all-checked defaults.
            InitializeCheckBoxes();
            _updateForType = updateForType;
            SetPermissions();
            Translate();
        }
        #endregion
        #region Private Methods

        /// <summary>
        /// Links the update-existing-patients and Save buttons to the Update permission on the
        /// SchedulerSetting entity; any exception is passed to HandleError so construction
        /// continues.
        /// </summary>
        private void SetPermissions()
        {
            try
            {
                PermissionProvider.SetState(opusBtnUpdateExistingPatient, true);
                PermissionProvider.SetEntity(opusBtnUpdateExistingPatient, OPUS.Main.Entity.SchedulerSetting);
                PermissionProvider.SetPermission(opusBtnUpdateExistingPatient, OPUS.Main.Permission.Update);
                PermissionProvider.SetState(opusBtnSave, true);
                PermissionProvider.SetEntity(opusBtnSave, OPUS.Main.Entity.SchedulerSetting);
                PermissionProvider.SetPermission(opusBtnSave, OPUS.Main.Permission.Update);
            }
            catch (Exception generalException)
            {
                HandleError(generalException);
            }
        }

        /// <summary>
        /// Clears all three boxes, then checks each one whose flag is set. For example, flags of
        /// CallingCard|HL7 leave Card and SMS checked and Email cleared. The SMS box reflects the
        /// HL7 flag.
        /// </summary>
        private void InitializeCheckBoxes()
        {
            opusChkBoxCard.Checked = false;
            opusChkBoxEmail.Checked = false;
            opusChkBoxSMS.Checked = false;
            if ((_callingSettings.StandardNotification & OPUS.Main.DeliveryMessageType.CallingCard) == OPUS.Main.DeliveryMessageType.CallingCard)
            {
                opusChkBoxCard.Checked = true;
            }// End if
            if ((_callingSettings.StandardNotification & OPUS.Main.DeliveryMessageType.Email) == OPUS.Main.DeliveryMessageType.Email)
            {
                opusChkBoxEmail.Checked = true;
            }// End if
            if ((_callingSettings.StandardNotification & OPUS.Main.DeliveryMessageType.HL7) == OPUS.Main.DeliveryMessageType.HL7)
            {
                opusChkBoxSMS.Checked = true;
            }// End if
        }

        private void InitializeSettings()
        {
            _callingSettings.InitializeSettings();
        }

        private void opusBtnSave_Click(object sender, System.EventArgs e)
        {
            UpdateAndSave();
        }

        /// <summary>
        /// The order matters: the check boxes are folded into the flags before Save writes them.
        /// Application settings are saved last, which stores the show-rebooked check box, since its
        /// binding updates the Settings object on every change. This last step runs even when Save
        /// returns false.
        /// </summary>
        private void UpdateAndSave()
        {
            UpdateNotificationType();
            Save();
            OPUS.UI.Scheduler.Properties.Settings.Default.Save();
        }

        /// <summary>
        /// Sends the current flags for all patients of the owner, adding the active employee's
        /// actor ID for Provider. For any other value result stays 0, and the message still appears
        /// with 0 filled in.
        /// </summary>
        private void UpdatePatientRecallSettings()
        {
            int result=0;
            switch (_updateForType)
            {
                case UpdateForType.Business:
                    result = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.UpdateRecallSettingForPatient((short)_callingSettings.StandardNotification, _callingSettings.OwnerID);
                    break;
                case UpdateForType.Provider:
                    result = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.UpdateRecallSettingForPatient((short)_callingSettings.StandardNotification, _callingSettings.OwnerID, Global.OpusGlobal.Instance().ActiveEmployee.ActorID);
                    break;
                default:
                    break;
            }
            UI.General.UserMessage.ShowInformation(string.Format(OPUS.UI.Scheduler.Properties.Resources.frmReCallSettings_SettingsUpdated, result)); 
        }
        /// <summary>
        /// Sets or clears only the three channel bits, so other bits in StandardNotification are
        /// kept. For example, CallingCard|Email with only SMS checked becomes HL7.
        /// </summary>
        private void UpdateNotificationType()
        {
            if (opusChkBoxCard.Checked)
            {
                _callingSettings.StandardNotification = _callingSettings.StandardNotification | OPUS.Main.DeliveryMessageType.CallingCard;
            }
            else
            {
                _callingSettings.StandardNotification = _callingSettings.StandardNotification & ~OPUS.Main.DeliveryMessageType.CallingCard;
            }

            if (opusChkBoxEmail.Checked)
            {
                _callingSettings.StandardNotification = _callingSettings.StandardNotification | OPUS.Main.DeliveryMessageType.Email;
            }
            else
            {
                _callingSettings.StandardNotification = _callingSettings.StandardNotification & ~OPUS.Main.DeliveryMessageType.Email;
            }

            if (opusChkBoxSMS.Checked)
            {
                _callingSettings.StandardNotification = _callingSettings.StandardNotification | OPUS.Main.DeliveryMessageType.HL7;
            }
            else
            {
                _callingSettings.StandardNotification = _callingSettings.StandardNotification & ~OPUS.Main.DeliveryMessageType.HL7;
            }
        }

        /// <summary>
        /// Stores the flags as their short value converted to decimal text. Errors go to
        /// HandleError and yield false.
        /// </summary>
        private bool Save()
        {
            try
            {
                if (_ownerID > 0)
                {
                    // The owner overload is used only when _ownerID is above zero.
                    _callingSettings.Setting.SaveSetting((int)RecallType.NotificationType, (byte)SettingCode.Notification, _ownerID, OPUS.Main.SettingType.Valueless, ((short)_callingSettings.StandardNotification).ToString());
                }
                else
                {
                    _callingSettings.Setting.SaveSetting((int)RecallType.NotificationType, (byte)SettingCode.Notification, ((short)_callingSettings.StandardNotification).ToString());
                }
                return true;
            }
            catch (Exception generalException)
            {
                HandleError(generalException);
                return false;
            }
        }

        private void opusBtnCancel_Click(object sender, System.EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Saves first so the stored setting matches what is pushed to patients. Both radios sit in
        /// the same group box, so only one is checked and only one update runs. The designer checks
        /// radioRecallSetting by default.
        /// </summary>
        private void opusBtnUpdateExistingPatient_Click(object sender, System.EventArgs e)
        {
            UpdateAndSave();
            if (radioRecallSetting.Checked)
            {
                UpdateNewPatientsOnly();
            }
            if (radioRecallSettingAllPatients.Checked)
            {
                UpdatePatientRecallSettings();
            }
        }

        /// <summary>
        /// Same switch as UpdatePatientRecallSettings, but calls the new-patient service method. It
        /// has no default case, so other values leave result at 0.
        /// </summary>
        private void UpdateNewPatientsOnly()
        {
            int result = 0;
            switch (_updateForType)
            {
                case UpdateForType.Business:
                    result = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.UpdateRecallSettingForNewPatient((short)_callingSettings.StandardNotification, _callingSettings.OwnerID);
                    break;
                case UpdateForType.Provider:
                    result = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.UpdateRecallSettingForNewPatient((short)_callingSettings.StandardNotification, _callingSettings.OwnerID, Global.OpusGlobal.Instance().ActiveEmployee.ActorID);
                    break;

            }
            UI.General.UserMessage.ShowInformation(string.Format(OPUS.UI.Scheduler.Properties.Resources.frmReCallSettings_SettingsUpdated, result));            
        }

        #endregion

        #region ITranslation Members

        /// <summary>
        /// Replaces the designer's English texts with resource strings. It must run after
        /// InitializeComponent, because it writes to the controls it creates.
        /// </summary>
        public override void Translate()
        {
            this.Text = OPUS.UI.General.Properties.Resources.frmRecallSettings_Text_Text;
            opusBtnCancel.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            opusBtnSave.Text = OPUS.UI.General.Properties.Resources.cmdSave_Text;
            opusBtnUpdateExistingPatient.Text = OPUS.UI.Scheduler.Properties.Resources.frmReCallSettings_Update_Existing_Patient;
            opusChkBoxCard.Text = OPUS.UI.Scheduler.Properties.Resources.frmGetBatchBookings_AppointmentNotificationText_card;
            opusChkBoxEmail.Text = OPUS.UI.Scheduler.Properties.Resources.frmGetBatchBookings_AppointmentNotificationText_email;
            opusChkBoxSMS.Text = OPUS.UI.Scheduler.Properties.Resources.frmGetBatchBookings_AppointmentNotificationText_SMS;
            opusGroupBoxStandardNotification.Text = OPUS.UI.Scheduler.Properties.Resources.frmrecallsettings_Standard_Notification;
            opusCheckBoxShowRebooked.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkShowMoved_Text;
            opusGroupBoxBatchPrint.Text = OPUS.UI.Scheduler.Properties.Resources.frmGetBatchBookings_Text_Text;
            radioRecallSetting.Text = OPUS.UI.Scheduler.Properties.Resources.frmRecallSettings_PatientsWithoutRecall;
            radioRecallSettingAllPatients.Text = OPUS.UI.Scheduler.Properties.Resources.frmRecallSettings_AllPatients;
        }
        #endregion
        #region Windows Form Designer generated code

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        /// <summary>
        /// The designer checks all three notification boxes, but the constructor resets them from
        /// the stored flags. The show-rebooked box is data-bound two-way to the
        /// chkIncludeRebookedBatchHistory application setting.
        /// </summary>
        private void InitializeComponent()
        {
            this.opusGroupBoxStandardNotification = new OPUS.UI.General.OpusGroupBox();
            this.radioRecallSettingAllPatients = new OPUS.UI.General.OpusRadioButton();
            this.radioRecallSetting = new OPUS.UI.General.OpusRadioButton();
            this.opusChkBoxSMS = new OPUS.UI.General.OpusCheckBox();
            this.opusChkBoxEmail = new OPUS.UI.General.OpusCheckBox();
            this.opusChkBoxCard = new OPUS.UI.General.OpusCheckBox();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.opusBtnUpdateExistingPatient = new OPUS.UI.General.OpusButton();
            this.opusBtnSave = new OPUS.UI.General.OpusButton();
            this.opusBtnCancel = new OPUS.UI.General.OpusButton();
            this.opusGroupBoxBatchPrint = new OPUS.UI.General.OpusGroupBox();
            this.opusCheckBoxShowRebooked = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.opusGroupBoxStandardNotification.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.opusGroupBoxBatchPrint.SuspendLayout();
            this.SuspendLayout();
            // 
            // opusGroupBoxStandardNotification
            // 
            this.opusGroupBoxStandardNotification.Controls.Add(this.radioRecallSettingAllPatients);
            this.opusGroupBoxStandardNotification.Controls.Add(this.radioRecallSetting);
            this.opusGroupBoxStandardNotification.Controls.Add(this.opusChkBoxSMS);
            this.opusGroupBoxStandardNotification.Controls.Add(this.opusChkBoxEmail);
            this.opusGroupBoxStandardNotification.Controls.Add(this.opusChkBoxCard);
            this.opusGroupBoxStandardNotification.Location = new System.Drawing.Point(12, 12);
            this.opusGroupBoxStandardNotification.Name = "opusGroupBoxStandardNotification";
            this.opusGroupBoxStandardNotification.Size = new System.Drawing.Size(417, 101);
            this.opusGroupBoxStandardNotification.TabIndex = 1;
            this.opusGroupBoxStandardNotification.TabStop = false;
            this.opusGroupBoxStandardNotification.Text = "Standard notification";
            // 
            // radioRecallSettingAllPatients
            // 
            this.radioRecallSettingAllPatients.AutoSize = true;
            this.radioRecallSettingAllPatients.Location = new System.Drawing.Point(15, 74);
            this.radioRecallSettingAllPatients.Name = "radioRecallSettingAllPatients";
            this.radioRecallSettingAllPatients.Size = new System.Drawing.Size(76, 17);
            this.radioRecallSettingAllPatients.TabIndex = 4;
            this.radioRecallSettingAllPatients.Text = "All patients";
            this.radioRecallSettingAllPatients.UseVisualStyleBackColor = true;
            // 
            // radioRecallSetting
            // 
            this.radioRecallSetting.AutoSize = true;
            this.radioRecallSetting.Checked = true;
            this.radioRecallSetting.Location = new System.Drawing.Point(15, 51);
            this.radioRecallSetting.Name = "radioRecallSetting";
            this.radioRecallSetting.Size = new System.Drawing.Size(190, 17);
            this.radioRecallSetting.TabIndex = 3;
            this.radioRecallSetting.TabStop = true;
            this.radioRecallSetting.Text = "Only patients without recall settings";
            this.radioRecallSetting.UseVisualStyleBackColor = true;
            // 
            // opusChkBoxSMS
            // 
            this.opusChkBoxSMS.AutoSize = true;
            this.opusChkBoxSMS.Checked = true;
            this.opusChkBoxSMS.CheckState = System.Windows.Forms.CheckState.Checked;
            this.opusChkBoxSMS.DockingControl = null;
            this.opusChkBoxSMS.Location = new System.Drawing.Point(215, 19);
            this.opusChkBoxSMS.Name = "opusChkBoxSMS";
            this.opusChkBoxSMS.Size = new System.Drawing.Size(49, 17);
            this.opusChkBoxSMS.TabIndex = 2;
            this.opusChkBoxSMS.Text = "SMS";
            this.opusChkBoxSMS.UseVisualStyleBackColor = true;
            // 
            // opusChkBoxEmail
            // 
            this.opusChkBoxEmail.AutoSize = true;
            this.opusChkBoxEmail.Checked = true;
            this.opusChkBoxEmail.CheckState = System.Windows.Forms.CheckState.Checked;
            this.opusChkBoxEmail.DockingControl = null;
            this.opusChkBoxEmail.Location = new System.Drawing.Point(115, 19);
            this.opusChkBoxEmail.Name = "opusChkBoxEmail";
            this.opusChkBoxEmail.Size = new System.Drawing.Size(51, 17);
            this.opusChkBoxEmail.TabIndex = 1;
            this.opusChkBoxEmail.Text = "Email";
            this.opusChkBoxEmail.UseVisualStyleBackColor = true;
            // 
            // opusChkBoxCard
            // 
            this.opusChkBoxCard.AutoSize = true;
            this.opusChkBoxCard.Checked = true;
            this.opusChkBoxCard.CheckState = System.Windows.Forms.CheckState.Checked;
            this.opusChkBoxCard.DockingControl = null;
            this.opusChkBoxCard.Location = new System.Drawing.Point(15, 19);
            this.opusChkBoxCard.Name = "opusChkBoxCard";
            this.opusChkBoxCard.Size = new System.Drawing.Size(81, 17);
            this.opusChkBoxCard.TabIndex = 0;
            this.opusChkBoxCard.Text = "Calling card";
            this.opusChkBoxCard.UseVisualStyleBackColor = true;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.BackColor = System.Drawing.Color.Transparent;
            this.flowLayoutPanel1.Controls.Add(this.opusBtnUpdateExistingPatient);
            this.flowLayoutPanel1.Controls.Add(this.opusBtnSave);
            this.flowLayoutPanel1.Controls.Add(this.opusBtnCancel);
            this.flowLayoutPanel1.Location = new System.Drawing.Point(12, 176);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(458, 30);
            this.flowLayoutPanel1.TabIndex = 9;
            // 
            // opusBtnUpdateExistingPatient
            // 
            this.opusBtnUpdateExistingPatient.AutoSize = true;
            this.opusBtnUpdateExistingPatient.DockingControl = null;
            this.opusBtnUpdateExistingPatient.Location = new System.Drawing.Point(3, 3);
            this.opusBtnUpdateExistingPatient.Name = "opusBtnUpdateExistingPatient";
            this.opusBtnUpdateExistingPatient.Size = new System.Drawing.Size(214, 23);
            this.opusBtnUpdateExistingPatient.TabIndex = 11;
            this.opusBtnUpdateExistingPatient.Text = "Update existing patients\' notification";
            this.opusBtnUpdateExistingPatient.UseVisualStyleBackColor = true;
            this.opusBtnUpdateExistingPatient.Click += new System.EventHandler(this.opusBtnUpdateExistingPatient_Click);
            // 
            // opusBtnSave
            // 
            this.opusBtnSave.DockingControl = null;
            this.opusBtnSave.Location = new System.Drawing.Point(223, 3);
            this.opusBtnSave.Name = "opusBtnSave";
            this.opusBtnSave.Size = new System.Drawing.Size(75, 23);
            this.opusBtnSave.TabIndex = 9;
            this.opusBtnSave.Text = "Save";
            this.opusBtnSave.UseVisualStyleBackColor = true;
            this.opusBtnSave.Click += new System.EventHandler(this.opusBtnSave_Click);
            // 
            // opusBtnCancel
            // 
            this.opusBtnCancel.DockingControl = null;
            this.opusBtnCancel.Location = new System.Drawing.Point(304, 3);
            this.opusBtnCancel.Name = "opusBtnCancel";
            this.opusBtnCancel.Size = new System.Drawing.Size(75, 23);
            this.opusBtnCancel.TabIndex = 12;
            this.opusBtnCancel.Text = "Cancel";
            this.opusBtnCancel.UseVisualStyleBackColor = true;
            this.opusBtnCancel.Click += new System.EventHandler(this.opusBtnCancel_Click);
            // 
            // opusGroupBoxBatchPrint
            // 
            this.opusGroupBoxBatchPrint.Controls.Add(this.opusCheckBoxShowRebooked);
            this.opusGroupBoxBatchPrint.Location = new System.Drawing.Point(12, 119);
            this.opusGroupBoxBatchPrint.Name = "opusGroupBoxBatchPrint";
            this.opusGroupBoxBatchPrint.Size = new System.Drawing.Size(417, 51);
            this.opusGroupBoxBatchPrint.TabIndex = 10;
            this.opusGroupBoxBatchPrint.TabStop = false;
            this.opusGroupBoxBatchPrint.Text = "Batch Print";
            // 
            // opusCheckBoxShowRebooked
            // 
            this.opusCheckBoxShowRebooked.AutoSize = true;
            this.opusCheckBoxShowRebooked.Checked = global::OPUS.UI.Scheduler.Properties.Settings.Default.chkIncludeRebookedBatchHistory;
            this.opusCheckBoxShowRebooked.DataBindings.Add(new System.Windows.Forms.Binding("Checked", global::OPUS.UI.Scheduler.Properties.Settings.Default, "chkIncludeRebookedBatchHistory", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
            this.opusCheckBoxShowRebooked.DockingControl = null;
            this.opusCheckBoxShowRebooked.Location = new System.Drawing.Point(15, 19);
            this.opusCheckBoxShowRebooked.Name = "opusCheckBoxShowRebooked";
            this.opusCheckBoxShowRebooked.Size = new System.Drawing.Size(147, 17);
            this.opusCheckBoxShowRebooked.TabIndex = 0;
            this.opusCheckBoxShowRebooked.Text = "Show rebooked bookings";
            this.opusCheckBoxShowRebooked.UseVisualStyleBackColor = true;
            // 
            // frmReCallingSettings
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(439, 218);
            this.Controls.Add(this.opusGroupBoxBatchPrint);
            this.Controls.Add(this.flowLayoutPanel1);
            this.Controls.Add(this.opusGroupBoxStandardNotification);
            this.Name = "frmReCallingSettings";
            this.Text = "Recalling Settings";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.opusGroupBoxStandardNotification.ResumeLayout(false);
            this.opusGroupBoxStandardNotification.PerformLayout();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.flowLayoutPanel1.PerformLayout();
            this.opusGroupBoxBatchPrint.ResumeLayout(false);
            this.opusGroupBoxBatchPrint.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
