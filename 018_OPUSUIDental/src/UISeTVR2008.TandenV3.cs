// Members of UISeTVR2008: the V3 save, validate and validate-and-save calls. They name
// ValidateClaimResponse3Type, which stands in both 022 TandenV3 and TandenV4; the 009 DentalWebService members they call take
// TandenV3's, so this piece imports TandenV3 only.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV3;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        /// <summary>
        /// Wraps the global DentalWebService for V3 claim messages. The validate call finds the
        /// patient behind the claim's SeClaimMessage row and passes that patient's identity fields
        /// to the service. The save calls forward the validation response together with license,
        /// customer, record text and amount values. ValidateRequest_V3 first writes clinic,
        /// provider, tooth, ATB/STB and high-cost values into the claim row and marks new treatment
        /// rows as added. It then validates and tells the user whether any item came back with
        /// status D. TandenValidateAndSaveClaimRequest_V3 runs the full save only when validation
        /// returns a response.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, ValidateClaimResponse3Type claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Saves response from tanden. Saves ClaimMessageResponseTyoe and copies sent data based on SeClaimMessage_ID
        /// </summary>
        /// <param name="dsToValidate"></param>
        /// <param name="claimResponseType"></param>
        /// <returns></returns>
        public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, ValidateClaimResponse3Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0.0M)
        {
            // stbAmount defaults to 0. TandenValidateAndSaveClaimRequest_V3 passes 0 explicitly,
            // so a non-zero STB amount reaches the service only from direct callers of this
            // overload.
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// Validates claim met med machine 2 machine
        /// </summary>
        /// <param name="organizationNumber"></param>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public ValidateClaimResponse3Type TandenValidateClaimRequest_V3(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            // When no patient is selected, the method returns null without calling the service.
            // ValidateRequest_V3 and TandenValidateAndSaveClaimRequest_V3 both treat null as
            // "nothing validated".
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.Patient))
            {
                PatientHandler ph = null;
                int patientActorID = 0;
                // The patient ID is read only when the table holds exactly one claim row. With
                // zero or several rows, patientActorID stays 0.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = ((int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"]);

                // A claim for the active customer reuses its loaded handler. Any other ID,
                // including 0, gets a freshly built PatientHandler.
                if (patientActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    ph = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    ph = new PatientHandler(patientActorID, false);
                }

                // The actor ID comes from the active business, while country, personal, EU
                // certificate and passport numbers come from the resolved patient. dsToValidate
                // goes by ref, so the service can replace the caller's dataset.
                return OpusGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo, claimMode);
            }
            return null;
        }

        /// <summary>
        /// Updates DataSet before validate request 
        /// </summary>
        /// <param name="dsClaim"></param>
        /// <param name="noOfATBUsage"></param>
        /// <param name="ATBAmount"></param>
        /// <returns></returns>
        public object ValidateRequest_V3(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause, bool setTeeth, int teethCount, int untreatedTeehCount,
            bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode,
            Form parent, bool showValidatedOkMsg)
        {
            ValidateClaimResponse3Type vcr = null;
            // The status window is created before the try block so that the finally block can
            // close it on every exit path.
            frmSynchronousStatusInfo ssi = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicID = OpusGlobal.Instance().ActiveBusiness.ClinicNo;
                // The provider ID is the employee's personal number with hyphens removed. A
                // non-empty country code other than SE switches it to the employee's organization
                // number; an empty code is handled like SE.
                string webUserID = OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (OpusGlobal.Instance().ActiveEmployee.CountryCode != "" && OpusGlobal.Instance().ActiveEmployee.CountryCode != "SE")
                    webUserID = OpusGlobal.Instance().ActiveEmployee.OrgNo;

                // With no SeClaimMessage rows, no window or dialog is shown and vcr is returned as
                // null.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    ssi.Show();
                    // DoEvents lets the status window paint before the blocking web call below.
                    Application.DoEvents();

                    // Only the first claim row is filled in, even if the table holds more.
                    DataRow dr = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    dr["ClinicID"] = clinicID;
                    dr["ProviderSocialInsuranceNo"] = webUserID;

                    // Without setTeeth, the row keeps whatever tooth counts it already has.
                    if (setTeeth)
                    {
                        dr["TeethCount"] = teethCount;
                        dr["UntreatedTeethCount"] = untreatedTeehCount;
                    }

                    dr["ATBUsageCount"] = noOfATBUsage;
                    dr["ATBAmount"] = ATBAmount;

                    // STB amount and cause are written only for a positive cause. With STBCause 0,
                    // the STBAmount argument is ignored.
                    if (STBCause > 0)
                    {
                        dr["STBAmount"] = STBAmount;
                        dr["STBCause"] = STBCause;
                    }

                    dr["HighCostResetFlag"] = resetHighCost;

                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow dr2 in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            // Rows whose ID is DBNull or not positive are new to the database.
                            // AcceptChanges puts the row in Unchanged, the state SetAdded
                            // requires, so the service then sees it as an insert.
                            if (Functions.NotDBNullInt(dr2["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                dr2.AcceptChanges();
                                dr2.SetAdded();
                            }
                            // When the flag is set, the same planned date goes onto every
                            // treatment row, whether new or stored.
                            if (setPlannedTreatmentDate)
                            {
                                dr2["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }

                    // The organization number comes from the active business, not from a caller
                    // argument.
                    string orgNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;
                    // TandenValidateClaimRequest_V3 returns null when no patient is selected, and
                    // null is then returned without reading the item results.
                    vcr = TandenValidateClaimRequest_V3(orgNo, ref dsClaim, claimMode);
                    // The status window is closed before any result message box is shown.
                    ssi.Close();
                    if (vcr == null)
                        return null;

                    // The result counts as approved unless at least one item has status D, and a
                    // null itemresult array counts as approved. For example, three items with D
                    // only on the second give false.
                    bool successfull = true;

                    if (vcr.itemresult != null)
                    {
                        for (int i = 0; i < vcr.itemresult.Length; i++)
                        {
                            if (vcr.itemresult[i].status == OPUS.DataAccess.Dental.TandenV3.ValidateClaimItemStatusType.D)
                            {
                                successfull = false;
                            }
                        }
                    }

                    // Approval shows its notice only when showValidatedOkMsg is set, while a
                    // rejection always shows its notice.
                    if (successfull && showValidatedOkMsg)
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    else if (!successfull)
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                }
                // vcr is returned as object, so callers must cast it to
                // ValidateClaimResponse3Type.
                return vcr;
            }
            catch (OpusException ex)
            {
                ssi.Close();
                throw ex;
            }
            finally
            {
                // ssi is assigned before the try block, so this check always passes and closes the
                // window again on every exit.
                if (ssi != null)
                {
                    ssi.Close();
                }
            }

        }

        /// <summary>
        /// Validate xml message in FK and if valid save it
        /// </summary>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public DataSet TandenValidateAndSaveClaimRequest_V3(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            // The response from validation is what gets saved, so the save step needs a selected
            // patient as well.
            ValidateClaimResponse3Type validateResponse = TandenValidateClaimRequest_V3(organizationNumber, ref dsToValidate, claimMode);
            if (validateResponse != null)
                return TandenSaveClaimRequest_V3(dsToValidate, validateResponse, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0.0m);
            // When no patient is selected, nothing is sent or saved and the input dataset comes
            // back unchanged.
            return dsToValidate;
        }
    }
}
