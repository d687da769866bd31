// Members of frmTVR2008 that wait, moved unchanged out of the pieces that build (each marked with its piece and first
// error); left out of the build. They wait for the UISeTVR2008 Tanden members in the left-out .Tanden.Waits pieces
// (ValidateRequest_V2..V8, TandenSaveClaimRequest_V4, TandenSubmitAndSaveClaimRequest_V4/_V8,
// TandenPreAssessmentClaimRequest_V4/_V6/_V7), for RefreshFKFileStatusInfo, which stands nowhere, or for members here.
// Members marked "written" are frmTVR2008.Written.cs's handlers of the designer's buttons, which dispatch to waiting members.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.General;
using System.Drawing;
using OPUS.BusinessLogic.Controllers;
using System.Data;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.DA;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Global;
using OPUS.Data;
using OPUS.UI.Dental;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic;
using OPUS.DataAccess;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.Dental.TandenV8;
using OPUS.BusinessLogic.Migrated.OPUS.Data;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.UI.Dental.Services;
using FKClaimMode = OPUS.Main.FKClaimMode;
using FKErrorResponseCode = OPUS.Main.FKErrorResponseCode;
using FKResponseResultType = OPUS.Main.FKResponseResultType;
namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {

        // from frmTVR2008.2.cs: CS1061 'UISeTVR2008' does not contain a definition for 'ValidateRequest_V5' and no accessible ext
        /// <summary>
        /// Same steps as V4, against version 5. The final approval goes through
        /// IsClaimFullyApproved, which fails unvalidated claims and passes pre-assessed ones.
        /// </summary>
        private Boolean ValidateRequest_V5(Boolean showContinueMessage, Boolean showValidatedOkMsg)
        {
            claimResponse4Type_V5 = null;
            FKErrorResponseCode errorResponseCode = FKErrorResponseCode.fkUnknown;

            this.txtOpusHighCostAmount.Text = "";
            this.grpHighCostAmount.Visible = true;

            this.ttxtFKHighCostAmount.Text = "";

            decimal opusEstClaimAmount = 0;
            decimal totSelectedAmount = 0;
            try
            {
                Boolean claimValidated = true;
                Int32 atbUsageCount = 0;
                Decimal atbAmount = 0;
                Decimal stbAmount = 0;
                Int32 stbCause = 0;
                Boolean IsEsbFlagUsed = false;
                int totalTeethCount=0;
                int untreatedTeethCount=0;
                Boolean IsHighcostResetflag = false;
                Boolean IsPlannedTreatmentDate = false;
                DateTime dPlannedTreatmentDate= DateTime.Now;

                // Kontrollerar om samtliga behandlingar passerar FK:s regler för tidigast debitering
                if (!Check14DayRule())
                    return false;

                if (_claimMode == FKClaimMode.Correction)
                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                if (_claimMode == FKClaimMode.New)
                {
                    // Uppdaterar ClaimAmount för egen beräknat belopp
                    opusEstClaimAmount = this.CalculateEstimatedAmount(ref totSelectedAmount);
                    _claim.OpusClaimAmountResult = opusEstClaimAmount;

                    _claim.ClaimAmount = _claim.CalculateTotAmount(); // Uppdaterar ClaimAmount om dubbelklickat frÃ¥n fliken Korrigering

                    _claim.LastTreatmentDate = _claim.GetLastTreatmentdate();

                    if (this.txtTeethCount.Enabled || this.txtUntreatedTeethCount.Enabled)
                    {
                        IsEsbFlagUsed = true;
                        // Both fields are parsed if either one is enabled. Empty or non-numeric
                        // text throws a FormatException that the catch does not handle.
                        totalTeethCount = Convert.ToInt32(txtTeethCount.Text);
                        untreatedTeethCount = Convert.ToInt32(txtUntreatedTeethCount.Text);
                    }
                }

                if (this.chkHighcostResetflag.Checked)
                {
                    IsHighcostResetflag = true;
                }

                if (_claimMode == FKClaimMode.Plan || 
                    _claimMode == FKClaimMode.PlanSend || 
                    _claimMode == FKClaimMode.Correction || 
                    _claimMode == FKClaimMode.CorrectionSend)
                {
                    IsPlannedTreatmentDate = true;
                    dPlannedTreatmentDate = this.dtpPlannedTreatmentDate.Value;
                }
                else
                {
                    this.txtOpusHighCostAmount.Text = "används ej";
                }
                
                FilterSelectedRows_V2();

                // Uppdatera kostnden för FK
                if (!_ph.FkPatientData.LastCheckedDate.HasValue)
                {
                    this.ttxtFKHighCostAmount.Text = "Okänt";
                }
                else
                {
                    this.lblFKHighCostAmount.Text = string.Format("FK ({0})", _ph.FkPatientData.LastCheckedDate.Value.ToString("yyMMdd HH:mm"));
                    this.ttxtFKHighCostAmount.Text = _ph.FkPatientData.HighCostAmount.ToString("n");
                }

                // Hämta uppgif
                atbUsageCount = GetATBUsageCount();
                atbAmount = GetATBAmount();
                stbAmount = GetSTBAmount();
                stbCause = GetSTBCause();

                // Validera td-rader
                if (this._claim.HasTreatments)
                {
                    Object dResponse = this._uiTVR2008Dental.ValidateRequest_V5(this._claim.dsTVR, atbUsageCount, atbAmount, stbAmount, stbCause, IsEsbFlagUsed, Convert.ToInt32(totalTeethCount), Convert.ToInt32(untreatedTeethCount), IsHighcostResetflag, IsPlannedTreatmentDate, dPlannedTreatmentDate, this._claimMode, this, showValidatedOkMsg);

                    // This compares the exact type. Any other response leaves
                    // claimResponse4Type_V5 null.
                    if (dResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type))
                    {
                        claimResponse4Type_V5 = (OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type)dResponse;
                    }

                    if (_claimMode == FKClaimMode.New)
                    {
                        if (claimResponse4Type_V5 != null)
                        {
                            decimal fkAmount = decimal.Parse(claimResponse4Type_V5.claimamount.ToString().Replace(".", ","));
                            decimal opusAmount = decimal.Parse(opusEstClaimAmount.ToString().Replace(".", ","));
                        }
                        SetClaimResponseIfNull_V5(totSelectedAmount, errorResponseCode);
                    }

                    // If the service returns an amount of zero, the earlier ClaimAmountResult is
                    // kept.
                    if (claimResponse4Type_V5.claimamount != 0)
                    {
                        _claim.ClaimAmountResult = claimResponse4Type_V5.claimamount;
                    }

                    // Kolla så status inte är underkänd
                    if (claimValidated)
                        claimValidated = IsClaimFullyApproved();
                }
                else
                {
                    claimValidated = false;
                }

                return claimValidated;
            }
            catch (OpusException opusException)
            {
                errorResponseCode = getError(ref opusException);
                base.HandleError(opusException);
                return false;
            }
            finally
            {
                // Runs on every exit in New mode, with the error code from the catch if an
                // OpusException was caught.
                if (_claimMode == FKClaimMode.New)
                {
                    SetClaimResponseIfNull_V5(totSelectedAmount, errorResponseCode);
                }
                
                SetButtonsAndText();
                fillFormData(_claim); // Uppdatera textfält med bl.a. felmeddelanden som returnerats av FK efter valideringen är klar
            }
        }

        // from frmTVR2008.4.2.cs: CS0103 The name 'ValidateRequest_V5' does not exist in the current context
        private void SuperValidateTVR_V5(ref General.frmSynchronousStatusInfo frmStatus)
        {
            if (Check14DayRule())
            {
                if (_claim.ValidatedDate > DateTime.MinValue && _claim.ATBAmount == GetATBAmountFromGUI())
                {
                    SubmitClaim_V5(ref frmStatus);
                    DialogResult = _dialogResult;
                    Close();
                }
                else
                {
                    if (ValidateRequest_V5(true, false))
                    {
                        if (_claim.SeClaimMessageID > 0 &&
                            (_claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.None
                            || _claim.PreAssessmentClaimStatus == OPUS.Main.PreAssessmentClaimStatusType.Connected))
                            SaveValidatedClaimRequest_V5(false, false);
                        else
                            SaveValidatedClaimRequest_V5(true, false);

                        SubmitClaim_V5(ref frmStatus);
                        DialogResult = _dialogResult;
                        Close();
                    }
                }
            }
        }

        // from frmTVR2008.cs: CS0103 The name 'UpdateSio10T' does not exist in the current context
        private void cmdSuperValidateTVR_Click(object sender, EventArgs e)
        {
            // Sio10T must be refreshed from the validation service before it is applied. If the
            // refresh fails, nothing else runs.
            if (!UpdateSio10T())
            {
                UserMessage.ShowWarning(SioValidatorHelper.ValidationServiceIsOfflineTryAgain);
                return;
            }
            ApplySio10T();
            cmdSuperValidateTVR.Enabled = false;
            var frmInfo = new frmSynchronousStatusInfo(1);
            try
            {
                // Checks run in this order and stop at the first failure. The tooth count is
                // checked with true here, while saving a pre-assessment passes false. The STB
                // check runs only when STB is ticked.
                if (!ShouldATBBeUsed()) return;
                if (!CheckSTBAmountAndGroup()) return;
                if (!verifyToothCount(true)) return;
                if (cbUseSTB.Checked)
                {
                    if (!IsSTBOk()) return;                    
                }
                if (_claim.HasClaim)
                {
                    // frmInfo is passed by ref, so the version-specific method may replace or
                    // close it. Here it is closed only when an exception is caught.
                    SuperValidateTVR(ref frmInfo);
                }
            }
            catch (Exception ex)
            {
                frmInfo.Close();
                HandleError(ex);
            }
        }

        // from frmTVR2008.cs: CS1061 'frmTVR2008' does not contain a definition for 'SuperValidateTVR_V2' and no accessible ext
        private void SuperValidateTVR(ref frmSynchronousStatusInfo frmInfo)
        {
            // Dispatches on FK service version. A version not listed here does nothing.
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2008_03)
            {
                this.SuperValidateTVR_V2(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2008_09)
            {
                this.SuperValidateTVR_V3(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2010_03)
            {
                this.SuperValidateTVR_V4(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2012_10)
            {
                this.SuperValidateTVR_V5(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2014_02)
            {
                this.SuperValidateTVR_V6(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2018_04)
            {
                this.SuperValidateTVR_V7(ref frmInfo);
                return;
            }
            if (this._opusGlb.App.FKServiceVersion == FKServiceVersion.V2023_01)
            {
                this.SuperValidateTVR_V8(ref frmInfo);
                return;
            }
        }

        // from frmTVR2008.Written.cs: written; dispatches to the waiting ValidateRequest_V2..V8
        /// <summary>Validates with the web method of the active FK version (_V2 .. _V8).</summary>
        private bool ValidateRequest(bool showContinueMessage, bool showValidatedOkMsg)
        {
            switch (_opusGlb.App.FKServiceVersion)
            {
                case FKServiceVersion.VersionFKInterface2ab_1: return ValidateRequest_V2(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2ab_2: return ValidateRequest_V3(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_1: return ValidateRequest_V4(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_2: return ValidateRequest_V5(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_3: return ValidateRequest_V6(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_5: return ValidateRequest_V7(showContinueMessage, showValidatedOkMsg);
                case FKServiceVersion.VersionFKInterface2b_8: return ValidateRequest_V8(showContinueMessage, showValidatedOkMsg);
            }
            return false;
        }

        // from frmTVR2008.Written.cs: written; ValidateRequest_Vn wait (SaveClaim_V8 builds)
        private void cmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                if (_opusGlb.App.FKServiceVersion == FKServiceVersion.VersionFKInterface2b_8)
                    SaveClaim_V8();
                else if (ValidateRequest(false, false))
                    SaveValidatedClaimRequest(true, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // from frmTVR2008.Written.cs: written; as btnValidateRequest_Click
        private void cmdValidatePreassessment_Click(object sender, EventArgs e)
        {
            ValidateRequest(true, true);
        }

        // from frmTVR2008.Written.cs: written; ValidateRequest_V2..V8 (UISeTVR2008.ValidateRequest_Vn wait in the .Tanden.Waits pieces)
        private void btnValidateRequest_Click(object sender, EventArgs e)
        {
            ValidateRequest(true, true);
        }

    }
}
