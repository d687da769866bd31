// A large warning that asks the user to confirm (PriceListUI's delete of price lists);
// ShowBox is true when the user answers Yes.
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class frmBigWarningMessage : frmBase
    {
        private readonly Label lblMessage = new Label();
        private readonly OpusButton cmdYes = new OpusButton();
        private readonly OpusButton cmdNo = new OpusButton();

        public frmBigWarningMessage(string message)
        {
            ClientSize = new Size(520, 260);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            lblMessage.Text = message;
            lblMessage.ForeColor = Color.Red;
            lblMessage.Font = new Font(Font.FontFamily, 14f, FontStyle.Bold);
            lblMessage.TextAlign = ContentAlignment.MiddleCenter;
            lblMessage.SetBounds(10, 10, 500, 190);
            cmdYes.Text = OPUS.UI.General.Properties.Resources.ResText_Yes;
            cmdYes.DialogResult = DialogResult.Yes;
            cmdYes.SetBounds(170, 212, 85, 32);
            cmdNo.Text = OPUS.UI.General.Properties.Resources.ResText_No;
            cmdNo.DialogResult = DialogResult.No;
            cmdNo.SetBounds(265, 212, 85, 32);
            Controls.AddRange(new Control[] { lblMessage, cmdYes, cmdNo });
            AcceptButton = cmdNo;
            CancelButton = cmdNo;
        }

        public static bool ShowBox(string message)
        {
            using (frmBigWarningMessage frm = new frmBigWarningMessage(message))
                return frm.ShowDialog() == DialogResult.Yes;
        }
    }
}
