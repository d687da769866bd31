// Options - active provider > SMS for several appointments (056): whether the active clinic's SMS reminders gather a patient's several appointments of a day into one reminder
// (SMSSettings.MultipleAppointmentReminder, which 032's ConsolidatedSMSVisitor reads when the reminders are made), read
// and saved through the main web service as the other SMS settings are (GetSMSSettingsByBusinessID, UpdateSMSSettings).
// The example is ConsolidatedSMSVisitor's preview of such a reminder. Layout: the description, the box, the example, OK
// and Cancel.
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmSMSMultipleAppointments : frmBase
    {
        private readonly CheckBox chkReminder = new CheckBox { AutoSize = true };
        private readonly DataSet _settings;

        public frmSMSMultipleAppointments()
        {
            Text = Resources.frmSMSMultipleAppointments_Title;
            OpusGlobal global = OpusGlobal.Instance();
            _settings = global.MainWebService.GetSMSSettingsByBusinessID(global.ActiveBusiness.ActorID);
            DataTable table = _settings.Tables["SMSSettings"];
            chkReminder.Text = Resources.frmSMSMultipleAppointments_chkReminder_Text;
            chkReminder.Enabled = table.Rows.Count > 0;
            if (table.Rows.Count > 0)
                chkReminder.Checked = table.Rows[0]["MultipleAppointmentReminder"] is bool && (bool)table.Rows[0]["MultipleAppointmentReminder"];
            PivotDialogLayout.Build(this, new Control[]
            {
                new Label { Text = Resources.frmSMSMultipleAppointments_lblDescription_Text, AutoSize = true, MaximumSize = new Size(300, 0) },
                chkReminder,
                new Label { Text = Resources.frmSMSMultipleAppointments_lblExampleNote_Text, AutoSize = true, MaximumSize = new Size(300, 0) },
                new Label { Text = Resources.frmSMSMultipleAppointments_lblExamplePreview_Text, AutoSize = true, MaximumSize = new Size(300, 0) },
                new Label { Text = ConsolidatedSMSVisitor.BuildExampleText(global), AutoSize = true, MaximumSize = new Size(300, 0) }
            });
            FormClosing += frmSMSMultipleAppointments_FormClosing;
        }

        private void frmSMSMultipleAppointments_FormClosing(object sender, FormClosingEventArgs e)
        {
            DataTable table = _settings.Tables["SMSSettings"];
            if (DialogResult != DialogResult.OK || table.Rows.Count == 0)
                return;
            table.Rows[0]["MultipleAppointmentReminder"] = chkReminder.Checked;
            DataSet changes = _settings.GetChanges();
            if (changes != null)
                OpusGlobal.Instance().MainWebService.UpdateSMSSettings(changes);
        }
    }
}
