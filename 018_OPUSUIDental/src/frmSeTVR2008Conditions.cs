// Opened by UISeTVR2008.OpenSeTVR2008Conditions
// (new frmSeTVR2008Conditions(conditionText), ShowDialog), which 007's frmEndreJrBel opens through OpusGlobal with the
// FK conditions text of the journal line. It shows the text, read only, and Close.
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public class frmSeTVR2008Conditions : frmBase
    {
        private OpusTextBox txtConditions;
        private OpusButton btnClose;

        public frmSeTVR2008Conditions(string conditionText)
        {
            txtConditions = new OpusTextBox();
            btnClose = new OpusButton();
            SuspendLayout();
            txtConditions.Location = new Point(12, 12);
            txtConditions.Size = new Size(460, 240);
            txtConditions.Multiline = true;
            txtConditions.ReadOnly = true;
            txtConditions.ScrollBars = ScrollBars.Vertical;
            txtConditions.Text = conditionText;
            btnClose.Location = new Point(397, 262);
            btnClose.Size = new Size(75, 23);
            btnClose.Text = "Close";
            btnClose.DialogResult = DialogResult.Cancel;
            CancelButton = btnClose;
            ClientSize = new Size(484, 297);
            Controls.Add(txtConditions);
            Controls.Add(btnClose);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
        }
    }
}
