// The messenger's pop-up for a received message (frmOPUS.OpusMessenger_ReceivedMessage: new
// frmShowMessage().Show(message)), its sender and text as 032's Messenger writes them ("From : .. To : .. :: ..").
// Layout: the text and Close.
using System.Windows.Forms;
using OPUS.Data.Main;

namespace OPUS.Main
{
    public class frmShowMessage : Form
    {
        private readonly TextBox txtMessage = new TextBox();
        private readonly Button cmdClose = new Button();

        public frmShowMessage()
        {
            txtMessage.Multiline = true;
            txtMessage.ReadOnly = true;
            txtMessage.Dock = DockStyle.Fill;
            cmdClose.Dock = DockStyle.Bottom;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Click += (sender, e) => Close();
            Controls.Add(txtMessage);
            Controls.Add(cmdClose);
            CancelButton = cmdClose;
            TopMost = true;
        }

        public void Show(OpusMessengerObject message)
        {
            Text = "From : " + message.SenderDisplayedName + " To : " + message.ReceiverDisplayedName;
            txtMessage.Text = message.Message;
            Show();
        }
    }
}
