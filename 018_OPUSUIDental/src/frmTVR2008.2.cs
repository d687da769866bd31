using System;
using System.Linq;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.General;
// stands nowhere: using OPUS.Resource;
using OPUS.Global;
using OPUS.Data;
using OPUS.UI.General;
using OPUS.UI.Dental;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {

        /// <summary>
        /// Decides approval for V5 and later. A pre-assessed claim counts as approved without
        /// looking at its treatments. Any other claim needs HasClaim, HasTreatments and Validated
        /// all true, and no treatment whose ValidationResult is "D" in any case. Null results do
        /// not count as rejections.
        /// </summary>
        private Boolean IsClaimFullyApproved()
        {
            // Checked before everything else, so a pre-assessed claim passes even with no
            // treatments or an unvalidated claim.
            if (_claim.HasBeenPreAssessment)
            {
                return true;
            }
            if (_claim.HasClaim && _claim.HasTreatments && _claim.Validated)
            {
                if (_claim.Treatments.Any(t => (t.ValidationResult != null && t.ValidationResult.ToUpper() == "D")))
                    return false;
            }
            else
            {
                // A claim that is missing, has no treatments or has not been validated counts as
                // not approved.
                return false;
            }

            return true;
        }       
    }
}
