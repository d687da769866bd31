// Opened by ctrlWizardOffice (the computer wizard's "..." beside the room): the room card ctrlRoom on
// the wizard's own room list, so that a room saved here (ctrlRoom's Save writes it through MainWebService.UpdateRoom)
// shows in the wizard's room combo; it opens on a new room of the office chosen in the wizard. Layout: the card and
// Close.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmRoom : frmBase
    {
        private readonly ctrlRoom ctrlRoom = new ctrlRoom();
        private readonly OpusButton cmdClose = new OpusButton();

        public frmRoom(DataSet dsRoom, DataSet dsOffice, int officeID)
        {
            Text = Resources.ResText_Room;
            Width = 420;
            Height = 260;
            ctrlRoom.Dock = DockStyle.Fill;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Dock = DockStyle.Bottom;
            cmdClose.Click += (sender, e) => Close();
            Controls.Add(ctrlRoom);
            Controls.Add(cmdClose);
            CancelButton = cmdClose;

            ctrlRoom.DataSet = dsRoom;
            ctrlRoom.InitOfficeCombo(dsOffice);
            ctrlRoom.Init();
            ctrlRoom.RebindDataSet();
            ctrlRoom.BindingManager.AddNew();
            ((DataRowView)ctrlRoom.BindingManager.Current)["Office_ID"] = officeID;
            FormClosing += frmRoom_FormClosing;
        }

        private void frmRoom_FormClosing(object sender, FormClosingEventArgs e)
        {
            e.Cancel = !ctrlRoom.OkToLeave(true);
        }
    }
}
