// The authorization assignment window, shown as a dialog by 056's frmOPUS.OpenAuthorizationAssignment (Tools >
// Authorization assignment, superuser only, and the Elderix function "AuthorizationAssignment"). No file holds what it
// assigns, so it holds only its title (the menu item's) and Close.
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public class frmAuthorizationAssignment : Form
    {
        private readonly Button cmdClose = new Button();

        public frmAuthorizationAssignment()
        {
            Text = "Authorization assignment";
            cmdClose.Dock = DockStyle.Bottom;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Click += (sender, e) => Close();
            Controls.Add(cmdClose);
            CancelButton = cmdClose;
        }
    }
}
