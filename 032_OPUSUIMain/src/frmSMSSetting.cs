// Opened by BusinessUI's SMS tool button and frmSMS's Setup button (which reloads the booking's messages after it
// closes); texts frmSMSSetting_*: the SMS settings of the active business, the SMSSettings row that SMS.GetSMSSettings
// reads and SMS.SaveSMSSettings stores. Layout: SMS in use (UseSMS),
// the weekdays not counted when a reminder is timed (DontCountWeekdays: Monday 1 ... Sunday 64, as SMS reads the mask),
// whose reminders are sent (HandleSMSReminder: 0 each one's own wish, 1 everyone with a mobile, 2 none, as SMS reads it),
// the two guardians (SMSGuardian1/2), Save and Close.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Load fills the controls from the settings row; Save writes them back into that row, or into
    /// a new one, and passes the whole data set to SMS.SaveSMSSettings. Close only cancels, so
    /// nothing is stored unless Save succeeds.
    /// </summary>
    public class frmSMSSetting : frmBase
    {
        private readonly OpusCheckBox chkActive = new OpusCheckBox();
        private readonly GroupBox grpWeekDays = new GroupBox();
        /// <summary>
        /// Index 0 is Monday and 6 is Sunday, and index i stands for bit 1 &lt;&lt; i of
        /// DontCountWeekdays.
        /// </summary>
        private readonly OpusCheckBox[] chkWeekDays = new OpusCheckBox[7];
        private readonly GroupBox grpSettings = new GroupBox();
        private readonly OpusRadioButton optOnlyChosen = new OpusRadioButton();
        private readonly OpusRadioButton optEveryone = new OpusRadioButton();
        private readonly OpusRadioButton optNone = new OpusRadioButton();
        private readonly OpusCheckBox chkSMSGuardian1 = new OpusCheckBox();
        private readonly OpusCheckBox chkSMSGuardian2 = new OpusCheckBox();
        private readonly OpusButton cmdSave = new OpusButton();
        private readonly OpusButton cmdClose = new OpusButton();
        private readonly SMS _sms = new SMS();
        /// <summary>
        /// Stays null until Load has fetched the settings, and also stays null if that fetch
        /// throws; Save then does nothing.
        /// </summary>
        private DataSet _dsSettings;

        public frmSMSSetting()
        {
            Name = "frmSMSSetting";
            Text = Resources.frmSMSSetting_Text_Text;
            ClientSize = new System.Drawing.Size(420, 330);
            StartPosition = FormStartPosition.CenterParent;
            chkActive.Text = Resources.frmSMSSetting_chkActive_Text;
            chkActive.SetBounds(12, 10, 390, 22);
            grpWeekDays.Text = Resources.frmSMSSetting_grpWeekDays_Text;
            grpWeekDays.SetBounds(12, 38, 396, 76);
            string[] days = { Resources.frmSMSSetting_chkMon_Text, Resources.frmSMSSetting_chkTue_Text, Resources.frmSMSSetting_chkWed_Text,
                Resources.frmSMSSetting_chkThu_Text, Resources.frmSMSSetting_chkFri_Text, Resources.frmSMSSetting_chkSat_Text, Resources.frmSMSSetting_chkSun_Text };
            for (int i = 0; i < 7; i++)
            {
                chkWeekDays[i] = new OpusCheckBox { Text = days[i] };
                // Lays the boxes out four to a row. For example, i = 5 (Saturday) gets column 1 at
                // x 10 + 95 = 105 and row 1 at y 20 + 26 = 46.
                chkWeekDays[i].SetBounds(10 + (i % 4) * 95, 20 + (i / 4) * 26, 90, 22);
                grpWeekDays.Controls.Add(chkWeekDays[i]);
            }
            grpSettings.Text = Resources.frmSMSSetting_grpSettings_Text;
            grpSettings.SetBounds(12, 120, 396, 150);
            optOnlyChosen.Text = Resources.frmSMSSetting_optOnlyChosen_Text;
            optEveryone.Text = Resources.frmSMSSetting_optEveryone_Text;
            optNone.Text = Resources.frmSMSSetting_optNone_Text;
            chkSMSGuardian1.Text = Resources.frmSMSSetting_chkSMSGuardian1_Text;
            chkSMSGuardian2.Text = Resources.frmSMSSetting_chkSMSGuardian2_Text;
            Control[] settings = { optOnlyChosen, optEveryone, optNone, chkSMSGuardian1, chkSMSGuardian2 };
            for (int i = 0; i < settings.Length; i++)
            {
                // Stacked 25 pixels apart from y 20, so the fifth control, the second guardian
                // box, sits at y 120 inside the 150-high group.
                settings[i].SetBounds(10, 20 + i * 25, 370, 22);
                grpSettings.Controls.Add(settings[i]);
            }
            cmdSave.Text = OPUS.UI.General.Properties.Resources.ResText_Save;
            cmdSave.SetBounds(228, 290, 85, 28);
            cmdSave.Click += cmdSave_Click;
            cmdClose.Text = Resources.ResText_Close;
            // Close returns Cancel and is the CancelButton, so Escape also closes without saving;
            // only a successful Save sets OK.
            cmdClose.DialogResult = DialogResult.Cancel;
            cmdClose.SetBounds(323, 290, 85, 28);
            Controls.AddRange(new Control[] { chkActive, grpWeekDays, grpSettings, cmdSave, cmdClose });
            CancelButton = cmdClose;
            // Fetching in Load rather than here lets a failing call be caught and shown as an
            // error instead of escaping the constructor.
            Load += frmSMSSetting_Load;
        }

        private void frmSMSSetting_Load(object sender, EventArgs e)
        {
            try
            {
                _dsSettings = _sms.GetSMSSettings(OpusGlobal.Instance().ActiveBusiness.ActorID);
                DataTable table = _dsSettings.Tables["SMSSettings"];
                // With no stored row, the controls keep their constructed state, with no radio
                // button chosen, and Save later adds a row.
                if (table.Rows.Count == 0)
                    return;
                DataRow row = table.Rows[0];
                // The box is ticked only when UseSMS equals Active; any other stored value shows
                // as off, and Save then writes Inactive.
                chkActive.Checked = Functions.NotDBNullInt(row["UseSMS"]) == (int)SMS_State.Active;
                int dontCount = Functions.NotDBNullInt(row["DontCountWeekdays"]);
                for (int i = 0; i < 7; i++)
                    chkWeekDays[i].Checked = (dontCount & (1 << i)) != 0;
                int handle = Functions.NotDBNullInt(row["HandleSMSReminder"]);
                optEveryone.Checked = handle == (int)SMS_HandleSMSReminder.Mobile;
                optNone.Checked = handle == (int)SMS_HandleSMSReminder.NoSMS;
                // Any value other than Mobile or NoSMS, including an unknown one, selects the
                // first option, so one radio button is always set here; Save stores that choice as
                // WantsSMS.
                optOnlyChosen.Checked = handle != (int)SMS_HandleSMSReminder.Mobile && handle != (int)SMS_HandleSMSReminder.NoSMS;
                chkSMSGuardian1.Checked = Functions.NotDBNullBool(row["SMSGuardian1"]);
                chkSMSGuardian2.Checked = Functions.NotDBNullBool(row["SMSGuardian2"]);
            }
            catch (Exception ex)
            {
                // The error is shown and the form stays open, with whatever controls were set
                // before the failure.
                UserMessage.ShowError(ex.Message);
            }
        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            if (_dsSettings == null)
                return;
            DataTable table = _dsSettings.Tables["SMSSettings"];
            DataRow row;
            if (table.Rows.Count == 0)
            {
                // The new row gets the active business and the current time as Created, and is
                // added to the table before the values below are written into it.
                row = table.NewRow();
                row["Business_ID"] = OpusGlobal.Instance().ActiveBusiness.ActorID;
                row["Created"] = DateTime.Now;
                table.Rows.Add(row);
            }
            else
                row = table.Rows[0];
            // The mask is rebuilt only from the boxes, so any stored bits above Sunday are
            // dropped. For example, ticking Monday and Wednesday gives 1 | 4 = 5.
            int dontCount = 0;
            for (int i = 0; i < 7; i++)
                if (chkWeekDays[i].Checked)
                    dontCount |= 1 << i;
            // Cast to short so the row receives the state's number rather than an enum value; the
            // same holds for HandleSMSReminder below.
            row["UseSMS"] = (short)(chkActive.Checked ? SMS_State.Active : SMS_State.Inactive);
            row["DontCountWeekdays"] = dontCount;
            // Everyone gives Mobile, otherwise None gives NoSMS, otherwise WantsSMS, which matches
            // how Load chose the radio button.
            row["HandleSMSReminder"] = (short)(optEveryone.Checked ? SMS_HandleSMSReminder.Mobile : optNone.Checked ? SMS_HandleSMSReminder.NoSMS : SMS_HandleSMSReminder.WantsSMS);
            row["SMSGuardian1"] = chkSMSGuardian1.Checked;
            row["SMSGuardian2"] = chkSMSGuardian2.Checked;
            try
            {
                // Setting OK closes the modal dialog only after the save returned; on an exception
                // the error is shown and the dialog stays open for another Save.
                _sms.SaveSMSSettings(_dsSettings);
                DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }
    }
}
