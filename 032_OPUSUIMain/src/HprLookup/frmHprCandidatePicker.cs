/*
 * A modal dialog that shows one list row per HPR candidate, in the given order, and exposes the
 * chosen HPR number. Select stays disabled until a row is chosen. Select stores the number and
 * closes with OK; Cancel closes with Cancel and leaves the number null.
 */
namespace OPUS.UI.Main.HprLookup {
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;


    public partial class frmHprCandidatePicker : Form {

        public frmHprCandidatePicker(IList<OPUS.BusinessLogic.Entities.HprCandidateViewModel> candidates) {
            InitializeComponent();
            // Translate must run after InitializeComponent because it writes to the controls that
            // InitializeComponent creates.
            Translate();
            // The list is kept so that a row index maps straight back to its candidate.
            _candidates = candidates;
            foreach (OPUS.BusinessLogic.Entities.HprCandidateViewModel candidate in candidates) {
                // HPR number 123, name "A" and group "B" give the row "123 - A (B)".
                lstCandidates.Items.Add(((candidate.HprNumber + " - ") 
                                + (candidate.Name + (" (" + (candidate.ProfessionalGroup + ")")))));
            }
        }

        public System.Nullable<int> SelectedHprNumber {
            get;
            private set;
        }

        private void Translate() {
            this.Text = OPUS.UI.Main.Properties.Resources.frmHprLookup_Title_Text;
            this.lblHeader.Text = OPUS.UI.Main.Properties.Resources.frmHprLookup_lblCandidatesHeader_Text;
            this.btnSelect.Text = OPUS.UI.Main.Properties.Resources.frmHprLookup_btnSelectCandidate_Text;
            this.btnCancel.Text = OPUS.UI.Main.Properties.Resources.frmHprLookup_btnCancel_Text;
        }

        private void lstCandidates_SelectedIndexChanged(object sender, EventArgs e) {
            // An index of -1 means no row is selected, so Select is disabled.
            btnSelect.Enabled = (lstCandidates.SelectedIndex >= 0);
        }

        private void btnSelect_Click(object sender, EventArgs e) {
            if ((lstCandidates.SelectedIndex < 0)) {
                return;
            }
            // This works only because the rows were added in the same order as _candidates.
            SelectedHprNumber = _candidates[lstCandidates.SelectedIndex].HprNumber;
            // Setting DialogResult to OK is what makes ShowDialog return OK to the caller.
            DialogResult = System.Windows.Forms.DialogResult.OK;
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e) {
            DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.Close();
        }
    }
}
