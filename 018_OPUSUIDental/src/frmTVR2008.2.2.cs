using System;
using System.Data;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {

        /// <summary>
        /// Saves and sends a pre-assessment as message version 5. The data is always prepared with
        /// the V3 save call; only the validated save and the send call change per version.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V5(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            // Not sent unless the form holds a claim; neither the result nor the button state
            // changes then.
            if (_claim.HasClaim)
            {
                // A disabled count field is sent as null, not zero; when enabled, the text must
                // parse as an int or int.Parse throws before anything is saved.
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                // A message ID of zero or below means the request has not been stored yet, so it
                // is saved first and a new ID is expected on _claim.
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V5();
                }
                // Checked again rather than using else, because the save above is what assigns the
                // ID; if saving leaves it at zero or below, nothing is sent.
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    // Lets the status form paint before the synchronous call blocks the UI thread.
                    Application.DoEvents();
                    // The dataset goes by ref and the returned one is written back to _claim, so
                    // any rows the call adds or changes stay with the claim.
                    DataSet resultSet = _claim.dsTVR;
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V5(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    // An empty Guid is treated as not sent, so no confirmation is shown; the form
                    // still returns OK below.
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }

        /// <summary>
        /// Same flow as version 3 but with the V8 validated save and V8 send call.
        /// </summary>
        private void SendPreAssessmentClaimRequest_V8(ref frmSynchronousStatusInfo infoFrm)
        {
            string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
            string personalNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
            string orgNo = _opusGlb.ActiveBusiness.OrgNo;
            if (_claim.HasClaim)
            {
                int? teethCount = null;
                if (txtTeethCount.Enabled)
                    teethCount = int.Parse(txtTeethCount.Text);
                int? untreatedTeethCount = null;
                if (txtUntreatedTeethCount.Enabled)
                    untreatedTeethCount = int.Parse(txtUntreatedTeethCount.Text);

                _claim.SaveDataAsPreAssessmentRequest_V3(_claimMode, dtpPlannedTreatmentDate.Value, int.Parse(clinicNo), personalNo, teethCount, untreatedTeethCount, GetATBUsageCount(), GetATBUsageCountVersion(), GetATBAmount(), chkHighcostResetflag.Checked, GetSTBAmount());
                if (_claim.SeClaimMessageID <= 0)
                {
                    SaveValidatedPreassessmentRequest_V8();
                }
                if (_claim.SeClaimMessageID > 0)
                {
                    infoFrm.Show();
                    Application.DoEvents();
                    DataSet resultSet = _claim.dsTVR;
                    Guid tcOutId = _uiTVR2008Dental.TandenPreAssessmentClaimRequest_V8(orgNo, ref resultSet);
                    _claim.dsTVR = resultSet;
                    infoFrm.Close();
                    if (tcOutId != Guid.Empty)
                    {
                        UserMessage.ShowInformation(this, "Förhandsprövningen är skickad till FK");
                    }
                }
                SetButtonsAndText();
                _dialogResult = DialogResult.OK;
            }
        }


    }
}
