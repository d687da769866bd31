// Opened by UISeTVR2008.OpenSeTVR2008ToothPosition
// (new frmSeTVR2008ToothPosition(dt), DtTeeth, ShowDialog), which 007's frmJrLinje opens through OpusGlobal with its
// table "Teeth" (Tooth, Position: one row per marked tooth, the position first the tooth itself). The grid edits each
// tooth's FK position in that table, which DtTeeth hands back; the journal line stores each tooth's position.
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public class frmSeTVR2008ToothPosition : frmBase
    {
        private DataGridView gridTeeth;
        private OpusButton btnOK;
        private readonly DataTable _dtTeeth;

        public frmSeTVR2008ToothPosition(DataTable dt)
        {
            _dtTeeth = dt;
            gridTeeth = new DataGridView();
            btnOK = new OpusButton();
            SuspendLayout();
            gridTeeth.AutoGenerateColumns = false;
            gridTeeth.AllowUserToAddRows = false;
            gridTeeth.AllowUserToDeleteRows = false;
            gridTeeth.Columns.Add(new DataGridViewTextBoxColumn { DataPropertyName = "Tooth", HeaderText = "Tooth", ReadOnly = true });
            gridTeeth.Columns.Add(new DataGridViewTextBoxColumn { DataPropertyName = "Position", HeaderText = "Position" });
            gridTeeth.Location = new Point(12, 12);
            gridTeeth.Size = new Size(260, 240);
            gridTeeth.DataSource = _dtTeeth;
            btnOK.Location = new Point(197, 262);
            btnOK.Size = new Size(75, 23);
            btnOK.Text = "OK";
            btnOK.DialogResult = DialogResult.OK;
            AcceptButton = btnOK;
            FormClosing += (sender, e) => gridTeeth.EndEdit();
            ClientSize = new Size(284, 297);
            Controls.Add(gridTeeth);
            Controls.Add(btnOK);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
        }

        public DataTable DtTeeth
        {
            get { return _dtTeeth; }
        }
    }
}
