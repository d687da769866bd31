// Opened by frmHealth.OpenHealthCaveQuestion (new frmHealthCaveQuestion(), ShowDialog); its texts are named in
// Properties/Resources (frmHealthCaveQuestion_lblInfo1_Text, _lblInfo2_Text, _btnCancel_Text):
// the two notes and the button that closes it.
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health
{
    /// <summary>
    /// A fixed-size modal dialog that shows two text notes from the resources and one button; it
    /// handles no events and can be closed only with that button, Esc or the title bar.
    /// </summary>
    public class frmHealthCaveQuestion : frmBase
    {
        private OpusLabel lblInfo1;
        private OpusLabel lblInfo2;
        private OpusButton btnCancel;

        public frmHealthCaveQuestion()
        {
            lblInfo1 = new OpusLabel();
            lblInfo2 = new OpusLabel();
            btnCancel = new OpusButton();
            // SuspendLayout here and ResumeLayout(false) at the end batch layout while controls
            // are placed; false means no layout pass is forced when it resumes.
            SuspendLayout();
            lblInfo1.Location = new Point(12, 12);
            lblInfo1.Size = new Size(360, 40);
            lblInfo1.Text = Properties.Resources.frmHealthCaveQuestion_lblInfo1_Text;
            lblInfo2.Location = new Point(12, 56);
            lblInfo2.Size = new Size(360, 40);
            lblInfo2.Text = Properties.Resources.frmHealthCaveQuestion_lblInfo2_Text;
            // The button's right edge is 297 + 75 = 372, level with the labels' right edge of 12 +
            // 360.
            btnCancel.Location = new Point(297, 104);
            btnCancel.Size = new Size(75, 23);
            btnCancel.Text = Properties.Resources.frmHealthCaveQuestion_btnCancel_Text;
            // DialogResult.Cancel closes the dialog with Cancel on click, and CancelButton makes
            // Esc do the same.
            btnCancel.DialogResult = DialogResult.Cancel;
            CancelButton = btnCancel;
            ClientSize = new Size(384, 139);
            Controls.Add(lblInfo1);
            Controls.Add(lblInfo2);
            Controls.Add(btnCancel);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
        }
    }
}
