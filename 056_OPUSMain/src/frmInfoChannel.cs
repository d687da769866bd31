// The info channel window (frmOPUS.OpenInfoChannel: Help > Info channel and OpusGlobal.OpenInfoChannel). No file holds
// what it shows (022 has only InfoChannelActionType), so it holds only its title (the menu item's text, handed in) and
// Close.
using System.Windows.Forms;

namespace OPUS.Main
{
    public class frmInfoChannel : Form
    {
        private readonly Button cmdClose = new Button();

        public frmInfoChannel(string title)
        {
            Text = title;
            cmdClose.Dock = DockStyle.Bottom;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Click += (sender, e) => Close();
            Controls.Add(cmdClose);
            CancelButton = cmdClose;
        }
    }
}
