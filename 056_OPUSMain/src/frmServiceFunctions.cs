// The service functions window (frmOPUS.OpenServiceFunctions, Tools > Service functions, superuser only). No file holds
// its functions (only their texts, frmServiceFunctions_* in the resources), so it holds only its title and Close.
using System.Windows.Forms;

namespace OPUS.Main
{
    public class frmServiceFunctions : Form
    {
        private readonly Button cmdClose = new Button();

        public frmServiceFunctions()
        {
            Text = Properties.Resources.frmServiceFunctions_Text;
            cmdClose.Dock = DockStyle.Bottom;
            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            cmdClose.Click += (sender, e) => Close();
            Controls.Add(cmdClose);
            CancelButton = cmdClose;
        }
    }
}
