// Members of DentalClaimUI moved unchanged out of DentalClaimUI.2.Tanden.cs: they call FK Tanden members that still wait in 009/019 or names of another version (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using SystemGlobal = OPUS.Global.OpusGlobal;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {

        /// <summary>
        /// Kallar på metoden som kontrollerar om den kända aktiva patienten finns registrerad hos FK och kan ta emot Tandvårsrequests
        /// </summary>
        /// <returns>dataset med 1 rad</returns>
        public DataSet TandenCheckPatient_V5()
        {
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.Patient))
            {
                OpusGlobal systemGlobal = SystemGlobal.Instance();
                // The active customer is cast to Patient to reach its country code, EU certificate
                // and passport number.
                Patient patient = (Patient)systemGlobal.ActiveCustomer;

                return systemGlobal.DentalWebService.TandenCheckPatient_V5(systemGlobal.ActiveBusiness.ActorID,
                                                                           systemGlobal.ActiveBusiness.OrgNo,
                                                                           systemGlobal.ActiveCustomer.ActorID,
                                                                           systemGlobal.ActiveCustomer.DisplayedPersonalNo,
                                                                           patient.CountryCode,
                                                                           patient.EUCertificateNo,
                                                                           patient.PassportNo,
                                                                           false);
            }

            // null when no patient is selected.
            return null;
        }

        public object ValidateRequest_V5(
            DataSet dsClaim,
            int noOfATBUsage,
            decimal ATBAmount,
            decimal STBAmount,
            int STBCause,
            bool setTeeth,
            int teethCount,
            int untreatedTeehCount,
            bool resetHighCost,
            bool setPlannedTreatmentDate,
            DateTime plannedTreatmentDate,
            FKClaimMode claimMode,
            Form parent,
            bool showValidatedOkMsg)
        {
            OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type response = null;

            OPUS.UI.General.frmSynchronousStatusInfo synchStatus = new General.frmSynchronousStatusInfo(1);
            try
            {
                string clinicNo = SystemGlobal.Instance().ActiveBusiness.ClinicNo;
                // Dashes are removed from the provider's personal number, so "1234-5678" becomes
                // "12345678".
                string providerSocialInsuranceNo = SystemGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                // An empty country code counts the same as "SE". For any other country, the
                // employee's organization number is sent instead.
                if (SystemGlobal.Instance().ActiveEmployee.CountryCode != "" && SystemGlobal.Instance().ActiveEmployee.CountryCode != "SE")
                {
                    providerSocialInsuranceNo = SystemGlobal.Instance().ActiveEmployee.OrgNo;
                }

                // With no claim rows nothing is validated, no window is shown and null is
                // returned.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    synchStatus.Show();
                    // DoEvents lets the status window paint before the blocking validation call.
                    Application.DoEvents();

                    DataRow row = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    // The claim row always gets the active clinic and provider, which overwrites
                    // any values already in it.
                    row["ClinicID"] = clinicNo;
                    row["ProviderSocialInsuranceNo"] = providerSocialInsuranceNo;
                    // Teeth counts are written only when setTeeth is true. Otherwise the row keeps
                    // its earlier counts.
                    if (setTeeth)
                    {
                        row["TeethCount"] = teethCount;
                        row["UntreatedTeethCount"] = untreatedTeehCount;
                    }
                    row["ATBUsageCount"] = noOfATBUsage;
                    row["ATBAmount"] = ATBAmount;
                    // The STB amount and cause are written only when a cause above 0 is given.
                    // Otherwise the row keeps its earlier STB values.
                    if (STBCause > 0)
                    {
                        row["STBAmount"] = STBAmount;
                        row["STBCause"] = STBCause;
                    }
                    row["HighCostResetFlag"] = resetHighCost;

                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow rowTreatment in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            if (Functions.NotDBNullInt(rowTreatment["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                // SetAdded only works on a row in the Unchanged state, so
                                // AcceptChanges must come first. Together they set every treatment
                                // row with a stored ID of zero or less to Added, whatever state it
                                // had before.
                                rowTreatment.AcceptChanges();
                                rowTreatment.SetAdded();
                            }
                            // The planned date is written to every treatment row, old and new
                            // alike.
                            if (setPlannedTreatmentDate)
                            {
                                rowTreatment["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }
                    string pOrgNo = SystemGlobal.Instance().ActiveBusiness.OrgNo;
                    response = TandenValidateClaimRequest_V5(pOrgNo, ref dsClaim, claimMode);
                    synchStatus.Close();

                    bool success = true;

                    // A single Rejected item makes the whole validation fail. A missing item list
                    // counts as success.
                    if (response.itemresult != null)
                    {
                        for (int i = 0; i < response.itemresult.Length; i++)
                        {
                            if (response.itemresult[i].status == OPUS.DataAccess.Dental.TandenV5.ValidateClaimItemStatusType.D)
                            {
                                success = false;
                            }
                        }
                    };

                    // The approval message is optional, but a rejection is always reported.
                    if (success && showValidatedOkMsg)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    }
                    else if (!success)
                    {
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                    }

                }

                return response;
            }
            catch (OpusException error)
            {
                synchStatus.Close();
                throw error;
            }
            finally
            {
                // Close runs here whether or not the window was shown or already closed.
                if (synchStatus != null) synchStatus.Close();
            }
        }

        /// <summary>
        /// Kallar på metoden för att validera en begäran gentemot Tandvårdsförsäkringen V5
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type TandenValidateClaimRequest_V5(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            if (SystemGlobal.Instance().CheckIfCustomerIsSelected(Data.Main.ActorType.Patient))
            {
                PatientHandler patientHnd = null;

                int patientID = 0;
                // As in V4, patientID is read only when there is exactly one claim row, and
                // otherwise stays 0.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }

                // The active customer's handler is reused for their own claim. Any other patient
                // gets a new handler.
                if (patientID == SystemGlobal.Instance().ActiveCustomer.ActorID)
                {
                    patientHnd = (PatientHandler)SystemGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    patientHnd = new PatientHandler(patientID, false);
                }

                return SystemGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V5(SystemGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, patientHnd.Data.CountryCode, patientHnd.Data.DisplayedPersonalNo, patientHnd.Data.EUCertificateNo, patientHnd.Data.PassportNo, claimMode);
            }

            // null means no patient is selected. ValidateRequest_V5 reads response.itemresult
            // directly after this call.
            return null;

        }

        /// <summary>
        /// Validerar OCH sparar en Begäran. V5
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V5(string organizationNumber, DataSet dsToValidate, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type response = TandenValidateClaimRequest_V5(organizationNumber, ref dsToValidate, claimMode);

            // On null nothing is saved and the set is returned unchanged. stbAmount keeps its
            // default of 0.
            if (response != null)
            {
                return TandenSaveClaimRequest_V5(dsToValidate, response, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
            }
            return dsToValidate;

        }
    }
}
