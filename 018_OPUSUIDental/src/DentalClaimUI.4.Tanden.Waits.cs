// Members of DentalClaimUI moved unchanged out of DentalClaimUI.4.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        public Guid TandenPreAssessmentClaimRequest_V7(string organizationNumber, ref DataSet dsToValidate)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                // Unlike validation, pre-assessment only ever uses the active customer's handler.
                PatientHandler ptHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;

                int patientActorID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                // A claim for any patient other than the active one, or a set without exactly one
                // claim row, returns Guid.Empty and nothing is sent.
                if (patientActorID != ptHandler.Data.ActorID)
                    return Guid.Empty;

                return _opusGlb.DentalWebService.TandenPreAssessmentClaimRequest_V7(
                    _opusGlb.ActiveBusiness.ActorID,
                    organizationNumber,
                    ref dsToValidate,
                    ptHandler.Data.CountryCode,
                    ptHandler.Data.DisplayedPersonalNo,
                    ptHandler.Data.EUCertificateNo,
                    ptHandler.Data.PassportNo);
            }
            return Guid.Empty;


        }

        /// <summary>
        /// This method checks the XML against the XSD schema and then validates the claim.
        /// </summary>
        /// <returns></returns>
        public object ValidateRequest_V7(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause, bool setTeeth, int teethCount, int untreatedTeehCount,
            bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode, System.Windows.Forms.Form parent, bool showValidatedOkMsg)
        {
            ValidateClaimResponse5Type validateResponse = null;
            // The window is created before the try so that catch and finally can close it on every
            // path.
            frmSynchronousStatusInfo frmResponse =new frmSynchronousStatusInfo(1);

            try
            {
                string currentClinicId = _opusGlb.ActiveBusiness.ClinicNo;
                // Hyphens are removed from the provider's personal number. For an employee with a
                // country code other than "SE", OrgNo is sent instead. An empty country code
                // counts as Swedish.
                string personalId = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");

                if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
                    personalId = _opusGlb.ActiveEmployee.OrgNo;


                // Without a claim row nothing is validated and null is returned, so callers must
                // handle a null result.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    frmResponse.Show();
                    // DoEvents lets the status window paint before the blocking validation call.
                    System.Windows.Forms.Application.DoEvents();

                    // Only the first claim row is filled in and validated.
                    DataRow drClaim = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    drClaim["ClinicID"] = currentClinicId;
                    drClaim["ProviderSocialInsuranceNo"] = personalId;
                    
                    // Teeth counts are only written when setTeeth is true; otherwise the row keeps
                    // whatever values it already had.
                    if (setTeeth)
                    {
                        drClaim["TeethCount"] = teethCount;
                        drClaim["UntreatedTeethCount"] = untreatedTeehCount;
                    }

                    // ATB values are always overwritten. STB values below are only written when
                    // STBCause is positive, so a cause of 0 or less keeps the earlier STB amount
                    // and cause.
                    drClaim["ATBUsageCount"] = noOfATBUsage;
                    drClaim["ATBAmount"] = ATBAmount;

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
                            // Here we want to prepair the existing rows for saving.
                            if (Functions.NotDBNullInt(dr["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                // Treatment rows with no stored ID (0, negative or DBNull) are
                                // forced into the Added state so a later save inserts them.
                                // AcceptChanges comes first because SetAdded only works on an
                                // Unchanged row.
                                dr.AcceptChanges();
                                dr.SetAdded();
                            }

                            // When setPlannedTreatmentDate is true, the planned date goes on every
                            // treatment row, stored ones included.
                            if (setPlannedTreatmentDate)
                                dr["PlannedTreatmentDate"] = plannedTreatmentDate;
                        }
                    }

                    string organizationNumber = ((MainActor)_opusGlb.ActiveBusiness).OrgNo;
                    // dsClaim is passed by ref, so the validation may replace it. The call returns
                    // null when no patient is selected.
                    validateResponse = TandenValidateClaimRequest_V7(organizationNumber,
                                                                       ref dsClaim,
                                                                       claimMode);

                    frmResponse.Close();

                    // One rejected item fails the whole claim. A null itemresult counts as
                    // approved.
                    bool validationApproved = true;
                    if (validateResponse.itemresult != null)
                    {
                        for (int i = 0; i < validateResponse.itemresult.Length; i++)
                        {
                            if (validateResponse.itemresult[i].status == ValidateClaimItemStatusType.D)
                                validationApproved = false;
                        }
                    }

                    // The approval message is only shown when showValidatedOkMsg is true. The
                    // rejection message is always shown.
                    if (validationApproved & showValidatedOkMsg)
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    else if (!validationApproved)
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                }
                return validateResponse;
            }
            catch (OpusException ex)
            {
                // Only OpusException is caught here. Other exceptions still reach finally, which
                // closes the window.
                frmResponse.Close();
                throw (ex);
            }
            finally
            {
                if (frmResponse != null)
                    frmResponse.Close();
            }
        }

        /// <summary>
        /// This method checks the XML against the XSD schema and then validates the claim.
        /// </summary>
        /// <returns></returns>
        public ValidateClaimResponse5Type TandenValidateClaimRequest_V7(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ptHandler = null;
                int patientActorID = 0;
                // The same rule as in the version 6 submit applies: only a single claim row
                // supplies the patient, and any other count leaves 0.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                if (patientActorID == _opusGlb.ActiveCustomer.ActorID)
                    ptHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                else
                    ptHandler = new PatientHandler(patientActorID, false);

                return _opusGlb.DentalWebService.TandenValidateClaimRequest_V7(
                    _opusGlb.ActiveBusiness.ActorID,
                    organizationNumber,
                    ref dsToValidate,
                    ptHandler.Data.CountryCode,
                    ptHandler.Data.DisplayedPersonalNo,
                    ptHandler.Data.EUCertificateNo,
                    ptHandler.Data.PassportNo,
                    claimMode);
            }
            return null;
        }
    }
}
