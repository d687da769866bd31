// Opened by frmTVR2008List.mnuEditNotes_Click
// (new frmEditTVRNotes(dsClaimMessage): the claim row's notes and late-sending reason), frmTVR2008.btnEditNotes_Click
// (new frmEditTVRNotes(_claim.dsTVR, false): the notes only, the claim form has its own late-reason box) and
// frmPaymentSpecification.mnuCreateNote_Click (new frmEditTVRNotes(seClaimMessageID, false): the claim loaded by its
// ID); ShowDialog(ref notes, ref lateReason) gives back the edited texts on OK, the callers store them. It has
// the labels of frmTVR2008's notes and late-reason boxes.
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    /// <summary>
    /// Dialog that edits a claim's notes and, optionally, its late-sending reason. It saves nothing
    /// itself: ShowDialog(ref, ref) hands the edited texts back to the caller.
    /// </summary>
    public class frmEditTVRNotes : frmBase
    {
        private OpusLabel lblNotes;
        private OpusTextBox txtNotes;
        private OpusLabel lblLateSendingReason;
        private OpusTextBox txtLateSendingReason;
        private OpusButton btnOK;
        private OpusButton btnCancel;

        /// <summary>
        /// Keeps the late-reason label and box visible, for a claim DataSet the caller has already
        /// loaded.
        /// </summary>
        public frmEditTVRNotes(DataSet dsClaimMessage)
            : this(dsClaimMessage, true)
        {
        }

        /// <summary>
        /// Loads the claim from the dental web service by its ID, then passes it to the shared
        /// constructor.
        /// </summary>
        public frmEditTVRNotes(int seClaimMessageID, bool showLateReason)
            : this(OpusGlobal.Instance().DentalWebService.GetClaimMessageByID_V8(seClaimMessageID), showLateReason)
        {
        }

        public frmEditTVRNotes(DataSet dsClaimMessage, bool showLateReason)
        {
            InitializeComponent();
            lblLateSendingReason.Visible = showLateReason;
            txtLateSendingReason.Visible = showLateReason;
            // Only the first row of table SeClaimMessage is read. A column the DataSet lacks, or a
            // null value, leaves that box empty.
            DataRow claim = dsClaimMessage.Tables["SeClaimMessage"].Rows[0];
            txtNotes.Text = claim.Table.Columns.Contains("Notes") ? Functions.NotDBNullString(claim["Notes"]) : "";
            txtLateSendingReason.Text = claim.Table.Columns.Contains("LateReason") ? Functions.NotDBNullString(claim["LateReason"]) : "";
        }

        /// <summary>
        /// The ref arguments are written only on OK; after Cancel the caller's strings keep their
        /// values. Both texts are trimmed, so "  sent late  " comes back as "sent late". The late
        /// reason is returned even when its box is hidden, as the text that was loaded into it.
        /// </summary>
        public DialogResult ShowDialog(ref string notes, ref string lateReason)
        {
            DialogResult result = ShowDialog();
            if (result == DialogResult.OK)
            {
                notes = txtNotes.Text.Trim();
                lateReason = txtLateSendingReason.Text.Trim();
            }
            return result;
        }

        private void InitializeComponent()
        {
            lblNotes = new OpusLabel();
            txtNotes = new OpusTextBox();
            lblLateSendingReason = new OpusLabel();
            txtLateSendingReason = new OpusTextBox();
            btnOK = new OpusButton();
            btnCancel = new OpusButton();
            SuspendLayout();
            lblNotes.Location = new Point(12, 9);
            lblNotes.Size = new Size(360, 16);
            lblNotes.Text = "Notes:";
            txtNotes.Location = new Point(12, 28);
            txtNotes.Size = new Size(360, 80);
            txtNotes.Multiline = true;
            lblLateSendingReason.Location = new Point(12, 114);
            lblLateSendingReason.Size = new Size(360, 16);
            lblLateSendingReason.Text = "Late sending reason:";
            txtLateSendingReason.Location = new Point(12, 133);
            txtLateSendingReason.Size = new Size(360, 60);
            txtLateSendingReason.Multiline = true;
            btnOK.Location = new Point(216, 202);
            btnOK.Size = new Size(75, 23);
            btnOK.Text = "OK";
            btnOK.DialogResult = DialogResult.OK;
            btnCancel.Location = new Point(297, 202);
            btnCancel.Size = new Size(75, 23);
            btnCancel.Text = "Cancel";
            btnCancel.DialogResult = DialogResult.Cancel;
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            ClientSize = new Size(384, 237);
            Controls.Add(lblNotes);
            Controls.Add(txtNotes);
            Controls.Add(lblLateSendingReason);
            Controls.Add(txtLateSendingReason);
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
