/*
 * Dialog for entering a reason; its OK button, which closes it with DialogResult.OK, is enabled
 * only while the public reason text box holds 5 to 255 characters.
 */
using System;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public partial class frmSSNChangeReason : OPUS.UI.General.frmBase
    {
        public frmSSNChangeReason()
        {
            InitializeComponent();
            Translate();
        }

        private void Translate()
        {
            this.Text = Properties.Resources.frmSSNChangeReason_Text;
            lblReasonText1.Text = Properties.Resources.frmSSNChangeReason_ReasonText1;
            lblReasonText2.Text = Properties.Resources.frmSSNChangeReason_ReasonText2;
            lblNote.Text = Properties.Resources.frmSSNChangeReason_Note;
        }

        private void txtReason_TextChanged(object sender, EventArgs e)
        {
            // Both bounds are inclusive: 4 characters disables OK, 5 or 255 enables it, and 256
            // disables it.
            btnOK.Enabled = txtReason.Text.Length >= 5 && txtReason.Text.Length <= 255;
        }

        private void txtReason_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Back)
            {
                txtReason_TextChanged(sender, e);
            }
        }

        private void frmSSNChangeReason_Load(object sender, EventArgs e)
        {
            // Runs the check once at load so an empty box starts with OK disabled.
            txtReason_TextChanged(sender, e);
        }
    }
}
