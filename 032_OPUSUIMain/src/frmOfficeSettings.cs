// Opened by ctrlWizardOffice and by 056's Options - active office > Offices and Office info: the offices of the database (MainWebService.GetOfficeList, table Office), one list and the office card ctrlOffice beside
// it, both on the list's binding, so that the card shows the office chosen (its own Save, Delete and Undo write it
// through SaveOfficeDynamic); New adds an office row for the card to fill. Made with an office ID, it opens on that
// office (Office info: the active office). Layout: the list, the card, New and Close.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmOfficeSettings : frmBase
    {
        private readonly ListBox lstOffices = new ListBox();
        private readonly ctrlOffice ctrlOffice = new ctrlOffice();
        private readonly OpusButton cmdNew = new OpusButton();
        private readonly OpusButton cmdClose = new OpusButton();
        private readonly DataSet _dsOffice;

        public frmOfficeSettings() : this(0)
        {
        }

        public frmOfficeSettings(int officeID)
        {
            Text = Resources.frmOfficeSettings_Text;
            Width = 520;
            Height = 320;
            _dsOffice = OpusGlobal.Instance().MainWebService.GetOfficeList();

            lstOffices.Dock = DockStyle.Left;
            lstOffices.Width = 180;
            lstOffices.DataSource = _dsOffice;
            lstOffices.DisplayMember = "Office.OfficeName";
            ctrlOffice.Dock = DockStyle.Fill;
            ctrlOffice.DataSet = _dsOffice;
            ctrlOffice.BindingManager = BindingContext[_dsOffice, "Office"];
            ctrlOffice.Init();

            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 34, FlowDirection = FlowDirection.RightToLeft };
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Click += (sender, e) => Close();
            cmdNew.Text = OPUS.UI.General.Properties.Resources.ResText_New;
            cmdNew.Click += cmdNew_Click;
            buttons.Controls.AddRange(new Control[] { cmdClose, cmdNew });
            Controls.Add(ctrlOffice);
            Controls.Add(lstOffices);
            Controls.Add(buttons);
            CancelButton = cmdClose;

            DataTable offices = _dsOffice.Tables["Office"];
            for (int i = 0; i < offices.Rows.Count; i++)
            {
                if (Convert.ToInt32(offices.Rows[i]["OfficeID"]) == officeID)
                    ctrlOffice.BindingManager.Position = i;
            }
        }

        private void cmdNew_Click(object sender, EventArgs e)
        {
            try
            {
                ctrlOffice.BindingManager.AddNew();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
