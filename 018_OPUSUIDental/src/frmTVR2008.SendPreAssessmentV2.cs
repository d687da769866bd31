// SendPreAssessmentClaimRequest_V2: the copy of frmTVR2008 that builds holds the V3..V8 members
// (frmTVR2008.SendClaims.cs) and the dispatcher SendPreAssessmentClaimRequest (frmTVR2008.PreassessmentAndSuperValidate.cs);
// V2 stands otherwise only in the competing copies left out (frmTVR2008.SendClaims.Competing.cs, .Calculations.Competing.cs).
using System;
using System.Data;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Sends the claim as a V2 pre-assessment: it stores the form's values in _claim, saves the
        /// claim first if it has no SeClaimMessageID, then posts _claim.dsTVR to FK. Nothing
        /// happens when _claim.HasClaim is false.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V2(ref frmSynchronousStatusInfo infoFrm)
        {
            string organizationNumber = _opusGlb.ActiveBusiness.ClinicNo;
            // Dashes are stripped, so a displayed "123456-7890" is sent as "1234567890".
            string treatingEmployeePersonalNumber = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string organizationNumber2 = _opusGlb.ActiveBusiness.OrgNo;

            if (_claim.HasClaim)
            {
                // A disabled count box sends null, so only enabled boxes are parsed.
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                {
                    teethCount = int.Parse(txtTeethCount.Text);
                }

                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                {
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);
                }

                _claim.SaveDataAsPreAssessmentRequest_V2(_claimMode, dtpPlannedTreatmentDate.Value,
                        int.Parse(organizationNumber), treatingEmployeePersonalNumber, teethCount, untreatedTeethCount,
                        GetATBUsageCount(), GetATBAmount(), chkHighcostResetflag.Checked, 0);
                                                               
                // A claim still without an ID is saved here, because the send below runs only once
                // SeClaimMessageID is above zero.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V2();
                }

                Guid transactionidTVR = Guid.Empty;
                
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    // DoEvents lets the status form paint before the blocking web call.
                    System.Windows.Forms.Application.DoEvents();
                    // The document goes by ref and is written back, so _claim keeps whatever the
                    // call leaves in it.
                    DataSet preAssessmentDoc = _claim.dsTVR;                    
                    transactionidTVR = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V2(organizationNumber2, ref preAssessmentDoc);
                    _claim.dsTVR = preAssessmentDoc;
                    infoFrm.Close();

                    // An empty Guid means no transaction came back, so no confirmation is shown.
                    if (transactionidTVR != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }

                }

                SetButtonsAndText();

                // This is set even when nothing was sent, so btnClose_Click closes the dialog with
                // OK.
                _dialogResult = System.Windows.Forms.DialogResult.OK;

            }

        }

    }
}
