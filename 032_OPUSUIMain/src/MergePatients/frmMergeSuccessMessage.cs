/*
 * Modal dialog that shows the merge summary text beside the system information icon, with one OK
 * button that closes it. The constructor is private, so ShowBox is the only way to open the
 * dialog. ShowBox sets the text, blocks until the dialog is closed, then disposes it.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Main.MergePatients
{
    internal partial class frmMergeSuccessMessage : frmBase
    {
        private OpusButton btnOK;
        private FlowLayoutPanel flowLayoutPanel1;
        private TableLayoutPanel tableLayoutPanel1;
        private PictureBox pictureBox1;
        private Label lblMessage;

        private frmMergeSuccessMessage()
        {
            InitializeComponent();
            pictureBox1.Image = SystemIcons.Information.ToBitmap();
            Translate();
        }

        internal static void ShowBox(string message)
        {
            using (var dialog = new frmMergeSuccessMessage())
            {
                // The text is set after construction, so it replaces the designer's placeholder
                // label.
                dialog.lblMessage.Text = message;
                dialog.ShowDialog();
            }
        }

        /// <summary>
        /// Only the OK button text comes from resources.
        /// </summary>
        public override void Translate()
        {
            btnOK.Text = Resources.cmdOK_Text;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
