// Opened by frmTVR2008List.mnuSetClaimID_Click
// (new frmChangeValue(caption, prompt); ShowDialog(owner, ref value) gives back the value typed on OK, the caller
// stores it as the claim's new claim ID). It shows the prompt, one text box, OK and Cancel.
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Asks for one text value. The ShowDialog overload fills the box with the current value, and
    /// writes the trimmed text back only on OK. Enter and Escape map to OK and Cancel.
    /// </summary>
    public class frmChangeValue : frmBase
    {
        private OpusLabel lblPrompt;
        private OpusTextBox txtValue;
        private OpusButton btnOK;
        private OpusButton btnCancel;

        public frmChangeValue(string caption, string prompt)
        {
            InitializeComponent();
            Text = caption;
            lblPrompt.Text = prompt;
        }

        /// <summary>
        /// Callers need this overload to get the value back. On Cancel, value is left unchanged.
        /// </summary>
        public DialogResult ShowDialog(IWin32Window owner, ref string value)
        {
            txtValue.Text = value;
            DialogResult result = ShowDialog(owner);
            if (result == DialogResult.OK)
            {
                // Example: "  A12 " comes back as "A12", and whitespace-only input comes back as
                // an empty string.
                value = txtValue.Text.Trim();
            }
            return result;
        }

        private void InitializeComponent()
        {
            lblPrompt = new OpusLabel();
            txtValue = new OpusTextBox();
            btnOK = new OpusButton();
            btnCancel = new OpusButton();
            SuspendLayout();
            lblPrompt.Location = new Point(12, 9);
            lblPrompt.Size = new Size(280, 16);
            txtValue.Location = new Point(12, 28);
            txtValue.Size = new Size(280, 20);
            btnOK.Location = new Point(136, 58);
            btnOK.Size = new Size(75, 23);
            btnOK.Text = "OK";
            btnOK.DialogResult = DialogResult.OK;
            btnCancel.Location = new Point(217, 58);
            btnCancel.Size = new Size(75, 23);
            btnCancel.Text = "Cancel";
            btnCancel.DialogResult = DialogResult.Cancel;
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            ClientSize = new Size(304, 93);
            Controls.Add(lblPrompt);
            Controls.Add(txtValue);
            Controls.Add(btnOK);
            Controls.Add(btnCancel);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
        }
    }
}
