using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Extensions;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        #region Variables and consts

        private OPUS.DataAccess.Dental.TandenV2.ValidateClaimResponse2Type claimResponse2Type = null;
        private OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponse3Type = null;
        private OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponse4Type = null;
        private OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type claimResponse4Type_V5 = null;
        private OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type claimResponse4Type_V6 = null;
        private OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponse5Type_V7 = null;
        private OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponse6Type_V8 = null;
        private OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.SeClaimMessage _claim;
        private UISeTVR2008 _uiTVR2008Dental;

        #region Additions

        #region V8
        #endregion

        #endregion
        private DialogResult _dialogResult;

        private OPUS.Global.OpusGlobal _opusGlb;

        #endregion Variables and consts

        #region Methods

        #region Saving methods


        /// <summary>
        /// The selected combo indexes are mapped through FromSelectedIndex, so the order of the
        /// combo items must match those mappings.
        /// </summary>
        private void SetV8Parameters()
        {
            _claim.TreatmentPerformed = OPUS.Data.Main.TreatmentLocation.FromSelectedIndex(cboTreatmentLocation.SelectedIndex);
            _claim.ProviderRole = OPUS.Data.Main.ProviderRole.FromSelectedIndex(cboProviderRole.SelectedIndex);
        }

        /// <summary>
        /// A pre-assessment is marked Sent before any save. With no validation response yet, the
        /// selected rows are filtered, an empty response with amount 0 is made, and the data is
        /// saved as unvalidated under the clinic number and the employee and patient personal
        /// numbers.
        /// </summary>
        private void SaveValidatedPreassessmentRequest_V2()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;

                if (claimResponse2Type == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse2Type = GetEmptyResponseType_V2(0);

                    // int.Parse throws if ClinicNo is not numeric. Dashes are removed from both
                    // personal numbers before saving.
                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                // A record with a non-positive SeClaimMessageID does not exist yet, so it is
                // created with the fixed comment "Förhandsprövning", an empty journal text and no
                // counterpart actor.
                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR,
                        claimResponse2Type,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse2Type.claimamount,
                        GetATBAmount(),
                        true);
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V2(_claim.dsTVR, claimResponse2Type);
                }
                // The result and the "saved" message are shown on both paths without checking
                // SeClaimMessageID, unlike the claim saves.
                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        private void SaveValidatedPreassessmentRequest_V5()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse4Type_V5 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type_V5 = GetEmptyResponseType_V5(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR,
                        claimResponse4Type_V5,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse4Type_V5.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount());
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V5(_claim.dsTVR, claimResponse4Type_V5);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        private void SaveValidatedPreassessmentRequest_V6()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse4Type_V6 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse4Type_V6 = GetEmptyResponseType_V6(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                if (_claim.SeClaimMessageID <= 0)
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR,
                        claimResponse4Type_V6,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse4Type_V6.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount());
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V6(_claim.dsTVR, claimResponse4Type_V6);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        private void SaveValidatedPreassessmentRequest_V7()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse5Type_V7 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse5Type_V7 = GetEmptyResponseType_V7(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                if (_claim.SeClaimMessageID <= 0)
                {
                    // V7 and V8 also pass the STE amount when the pre-assessment record is
                    // created.
                    decimal stepAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR,
                        claimResponse5Type_V7,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse5Type_V7.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount(),
                        stepAmount);
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V7(_claim.dsTVR, claimResponse5Type_V7);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        private void SaveValidatedPreassessmentRequest_V8()
        {
            if (_claim.HasClaim)
            {
                _claim.PreAssessmentClaimStatus = OPUS.Main.PreAssessmentClaimStatusType.Sent;
                _claim.PreAssessmentReason = txtPreAssessmentReason.Text;

                if (claimResponse6Type_V8 == null)
                {
                    FilterSelectedRows_V2();
                    claimResponse6Type_V8 = GetEmptyResponseType_V8(0);

                    _claim.SaveDataAsUnvalidated(
                        int.Parse(_opusGlb.ActiveBusiness.ClinicNo),
                        _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", ""),
                        GetPatientPersonalNo(_claim.PatientActor_ID).Replace("-", ""));
                }

                if (_claim.SeClaimMessageID <= 0)
                {
                    decimal stepAmount = GetSTEAmount();
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR,
                        claimResponse6Type_V8,
                        _opusGlb.ActiveEmployee.ELID,
                        _opusGlb.ActiveBusiness.BLID,
                        _opusGlb.ActiveCustomer.ActorID,
                        0,
                        "Förhandsprövning",
                        "",
                        _opusGlb.ActiveUser.UserID,
                        claimResponse6Type_V8.claimamount,
                        GetATBAmount(),
                        true,
                        GetSTBAmount(),
                        stepAmount);
                }
                else
                {
                    _claim.dsTVR = _uiTVR2008Dental.TandenSaveClaimRequest_V8(_claim.dsTVR, claimResponse6Type_V8);
                }

                _dialogResult = DialogResult.OK;
                UI.General.UserMessage.ShowInformation(this, "Förhandsprövningen är sparad");
                SetButtonsAndText();

                fillFormData(_claim);
            }
        }

        #endregion

        #region Send Methods

        #endregion

        #region Super Validaton

        #endregion

        #endregion Methods
    }
}
