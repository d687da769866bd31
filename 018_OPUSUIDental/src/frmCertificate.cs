// Opened by UISeTVR2008.OpenCertificate (new
// frmCertificate(), ShowDialog), opened by 032's business screen (cmdCertificateInfo) through OpusGlobal. It shows the
// active business's FK certificate as frmSubscription2008List.CertificateInfo does (009 TandenGetCertificateInfo: its
// expiry date, whether it is valid, the message) with its remaining days (TandenGetCertificateRemainingDays).
using System.Drawing;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Builds a fixed-size dialog with a read-only multiline text box and a Close button. On load
    /// it asks the dental web service for the active business's certificate status and remaining
    /// days, and writes them into the box. Any exception from either call goes to HandleError
    /// instead of escaping the Load event.
    /// </summary>
    public class frmCertificate : frmBase
    {
        private OpusTextBox txtCertificate;
        private OpusButton btnClose;

        public frmCertificate()
        {
            txtCertificate = new OpusTextBox();
            btnClose = new OpusButton();
            SuspendLayout();
            txtCertificate.Location = new Point(12, 12);
            txtCertificate.Size = new Size(360, 140);
            txtCertificate.Multiline = true;
            txtCertificate.ReadOnly = true;
            btnClose.Location = new Point(297, 162);
            btnClose.Size = new Size(75, 23);
            btnClose.Text = "Close";
            // The Cancel result, together with CancelButton, lets both the button and Escape close
            // the dialog without a click handler.
            btnClose.DialogResult = DialogResult.Cancel;
            CancelButton = btnClose;
            ClientSize = new Size(384, 197);
            Controls.Add(txtCertificate);
            Controls.Add(btnClose);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
            // Loading waits for Load, so the service is only called when the dialog is shown, not
            // when it is constructed.
            Load += frmCertificate_Load;
        }

        private void frmCertificate_Load(object sender, System.EventArgs e)
        {
            try
            {
                OpusGlobal global = OpusGlobal.Instance();
                // Both strings start empty and are filled through ref by the call below; any the
                // service leaves unset print as empty text.
                string expireDate = "";
                string message = "";
                bool valid = global.DentalWebService.TandenGetCertificateInfo(global.ActiveBusiness.ActorID, global.ActiveBusiness.OrgNo, ref expireDate, ref message);
                int remainingDays = global.DentalWebService.TandenGetCertificateRemainingDays(global.ActiveBusiness.ActorID);
                // Example: valid true, expireDate X, remainingDays 30 and message M give
                // "Certifikatet verifierat", then "X (30)", a blank line, then M.
                txtCertificate.Text = (valid ? "Certifikatet verifierat" : "Certifikatet är inte giltigt!") + "\r\n" + expireDate
                    + " (" + remainingDays + ")\r\n\r\n" + message;
            }
            catch (System.Exception ex)
            {
                // If either call fails, the text box keeps no certificate text.
                HandleError(ex);
            }
        }
    }
}
