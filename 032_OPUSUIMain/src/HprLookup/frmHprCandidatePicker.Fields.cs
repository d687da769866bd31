/*
 * Holds the candidates in the same order as the list rows.
 */
namespace OPUS.UI.Main.HprLookup {
    public partial class frmHprCandidatePicker {

        private System.Collections.Generic.IList<OPUS.BusinessLogic.Entities.HprCandidateViewModel> _candidates;
    }
}
