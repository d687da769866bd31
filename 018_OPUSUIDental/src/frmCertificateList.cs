// Opened by UISeTVR2008.OpenCertificateList (new
// frmCertificateList(), ShowDialog), opened from the main window through OpusGlobal. It lists the FK certificates
// (009 TandenGetCertificateList) in a read-only grid.
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Shows a read-only grid that is filled on load with the first table of a DataSet returned by
    /// the dental web service. No columns are defined here, so the grid shows whatever columns the
    /// table carries. Service errors go to the base form's HandleError.
    /// </summary>
    public class frmCertificateList : frmBase
    {
        private DataGridView gridCertificates;
        private OpusButton btnClose;

        public frmCertificateList()
        {
            gridCertificates = new DataGridView();
            btnClose = new OpusButton();
            SuspendLayout();
            gridCertificates.ReadOnly = true;
            // Without this the grid would show an empty new-row line at the bottom, even though it
            // is read-only.
            gridCertificates.AllowUserToAddRows = false;
            gridCertificates.Location = new Point(12, 12);
            gridCertificates.Size = new Size(560, 300);
            btnClose.Location = new Point(497, 322);
            btnClose.Size = new Size(75, 23);
            btnClose.Text = "Close";
            btnClose.DialogResult = DialogResult.Cancel;
            CancelButton = btnClose;
            ClientSize = new Size(584, 357);
            Controls.Add(gridCertificates);
            Controls.Add(btnClose);
            StartPosition = FormStartPosition.CenterParent;
            ResumeLayout(false);
            Load += frmCertificateList_Load;
        }

        private void frmCertificateList_Load(object sender, System.EventArgs e)
        {
            try
            {
                DataSet ds = OpusGlobal.Instance().DentalWebService.TandenGetCertificateList();
                // A DataSet with no tables leaves the grid empty, and any tables after the first
                // are ignored. A null result throws here, and the catch below handles it.
                if (ds.Tables.Count > 0)
                    gridCertificates.DataSource = ds.Tables[0];
            }
            catch (System.Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
