// Members of DentalClaimUI moved unchanged out of DentalClaimUI.3.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI;
using OPUS.UI.Main;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Data.Main;
using System.Collections.Generic;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        public Guid TandenPreAssessmentClaimRequest_V6(string organizationNumber, ref DataSet dsToValidate)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                int patientID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }
                // Pre-assessment is allowed only for the active patient. If the set does not hold
                // exactly one claim, patientID is 0 and Guid.Empty is returned unless the active
                // patient's id is 0.
                if (patientID != ph.Data.ActorID)
                {
                    return Guid.Empty;
                }
                return _opusGlb.DentalWebService.TandenPreAssessmentClaimRequest_V6(_opusGlb.ActiveBusiness.ActorID,
                     organizationNumber, ref dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
            }
            else
            {
                return Guid.Empty;
            }
        }

        /// <summary>
        /// Validate the Tandvårdsersättningen Claims
        /// </summary>
        /// <param name="dsClaim">the claim to validate</param>
        /// <returns></returns>
        public object ValidateRequest_V6(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause, bool setTeeth, int teethCount, int untreatedTeehCount, bool resetHighCost,
            bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode, Form parent, bool showValidatedOkMsg)
        {
            ValidateClaimResponse4Type claimQuery = null;

            frmSynchronousStatusInfo frm = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
                // The provider number is sent without hyphens. For an employee with a non-empty
                // country code other than SE, the organisation number is used instead.
                string socialInsuranceNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
                    socialInsuranceNo = ((MainActor)_opusGlb.ActiveEmployee).OrgNo;

                // With no claim row the method returns null without showing the status form or
                // calling the validation.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    frm.Show();
                    // Lets the status form paint before the blocking web service call.
                    Application.DoEvents();
                    DataRow drClaim = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    drClaim["ClinicID"] = clinicNo;
                    drClaim["ProviderSocialInsuranceNo"] = socialInsuranceNo;
                    // Teeth counts are written only when asked. Otherwise the values already in
                    // the row are kept.
                    if (setTeeth)
                    {
                        drClaim["TeethCount"] = teethCount;
                        drClaim["UntreatedTeethCount"] = untreatedTeehCount;
                    }
                    drClaim["ATBUsageCount"] = noOfATBUsage;
                    drClaim["ATBAmount"] = ATBAmount;
                    // STB amount and cause are written only for a positive cause. A cause of 0
                    // leaves any earlier STB values untouched.
                    if (STBCause > 0)
                    {
                        drClaim["STBAmount"] = STBAmount;
                        drClaim["STBCause"] = STBCause;
                    }
                    drClaim["HighCostResetFlag"] = resetHighCost;

                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow dr in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            // Rows whose id is not positive have not been stored yet. SetAdded
                            // only works on a row in the Unchanged state, so AcceptChanges runs
                            // first. The row then ends up Added and is sent as a new treatment.
                            if (Functions.NotDBNullInt(dr["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                dr.AcceptChanges();
                                dr.SetAdded();
                            }
                            if (setPlannedTreatmentDate)
                            {
                                // The same planned date is applied to every treatment row, new or
                                // existing.
                                dr["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }
                    string orgNo = ((MainActor)_opusGlb.ActiveBusiness).OrgNo;
                    claimQuery = this.TandenValidateClaimRequest_V6(orgNo, ref dsClaim, claimMode);
                    frm.Close();
                    bool authToContinue = true;
                    if (claimQuery.itemresult != null)
                    {
                        for (int i = 0; i < claimQuery.itemresult.Length; i++)
                        {
                            // A single Type3 item marks the whole validation as not approved.
                            if (claimQuery.itemresult[i].status == ValidateClaimItemStatusType.Type3)
                            {
                                authToContinue = false;
                            }
                        }
                    }
                    // The approval message can be suppressed, but the not-approved message is
                    // always shown.
                    if (authToContinue & showValidatedOkMsg)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    }
                    else if (!authToContinue)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                    }
                }
                return claimQuery;

            }
            catch (OpusException ex)
            {
                frm.Close();
                throw ex;
            }
            finally
            {
                // Closing here also covers exceptions other than OpusException.
                if (frm != null)
                {
                    frm.Close();
                }
            }
        }

    }
}
