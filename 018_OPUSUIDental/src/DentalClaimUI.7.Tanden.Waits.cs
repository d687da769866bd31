// Moved unchanged out of DentalClaimUI.7.Tanden.cs: members that wait for the FK Tanden V5-V8 schema types
// (OPUS.DataAccess.Dental.TandenV5..V8, not yet in 022), for 009 DentalWebService members still left out (.Waits.cs pieces),
// or for types that stand twice in 022 (ValidateClaimResponse3Type in TandenV3 and TandenV4).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using OPUS.General;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;

namespace OPUS.UI.Dental
{
    public partial class UISeTVR2008 : BaseUI
    {
        /// <summary>
        /// Validates claim met med machine 2 machine
        /// </summary>
        /// <param name="organizationNumber"></param>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public ValidateClaimResponse3Type TandenValidateClaimRequest_V3(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.Patient))
            {
                PatientHandler ph = null;
                int patientActorID = 0;
                // The patient is read from the claim only when there is exactly one claim row,
                // otherwise patientActorID stays 0. The cast needs a non-null int in
                // PatientActor_ID.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = ((int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"]);

                // The handler of the active customer is reused when it is the same patient,
                // otherwise the patient is loaded separately.
                if (patientActorID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    ph = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    ph = new PatientHandler(patientActorID, false);
                }

                return OpusGlobal.Instance().DentalWebService.TandenValidateClaimRequest_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, ref dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo, claimMode);
            }
            return null;
        }

        /// <summary>
        /// Saves response from tanden. Saves ClaimMessageResponseTyoe and copies sent data based on SeClaimMessage_ID
        /// </summary>
        /// <param name="dsToValidate"></param>
        /// <param name="claimResponseType"></param>
        /// <returns></returns>
        public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, ValidateClaimResponse3Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0.0M)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, ValidateClaimResponse3Type claimResponseType)
        {
            return OpusGlobal.Instance().DentalWebService.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType);
        }

        internal void SubmitStatisticalVisits(DataView dataView)
        {
            // An empty view returns at once, without a progress window.
            if (dataView.Count < 1)
                return;
            frmSynchronousStatusInfo ssi = new frmSynchronousStatusInfo(1);
            ssi.Show();
            try
            {
                foreach (DataRowView dr in dataView)
                {
                    // Each visit is reloaded by its SeStatisticalVisitID and sent only if the
                    // first table of the result has rows.
                    DataSet dsToValidate = GetStatisticalVisitsToSubmit(int.Parse(dr["SeStatisticalVisitID"].ToString()));
                    if (dsToValidate.Tables[0].Rows.Count > 0)
                        OpusGlobal.Instance().DentalWebService.TandenStatisticalVisitRequest_V3(dr, dsToValidate);
                }
                ssi.Close();
            }
            catch (Exception ex)
            {
                ssi.Close();
                throw ex;
            }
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
            frmSynchronousStatusInfo ssi = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicID = OpusGlobal.Instance().ActiveBusiness.ClinicNo;
                // The provider ID is the employee's personal number without hyphens. An empty
                // country code counts as Swedish, and any other code than SE switches to the
                // employee's org number.
                string webUserID = OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (OpusGlobal.Instance().ActiveEmployee.CountryCode != "" && OpusGlobal.Instance().ActiveEmployee.CountryCode != "SE")
                    webUserID = OpusGlobal.Instance().ActiveEmployee.OrgNo;

                // With no claim row nothing is stamped or sent, no window or message appears, and
                // vcr is returned as null.
                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    ssi.Show();
                    Application.DoEvents();

                    // Only the first claim row is stamped with clinic, provider and amounts.
                    DataRow dr = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    dr["ClinicID"] = clinicID;
                    dr["ProviderSocialInsuranceNo"] = webUserID;

                    if (setTeeth)
                    {
                        dr["TeethCount"] = teethCount;
                        dr["UntreatedTeethCount"] = untreatedTeehCount;
                    }

                    dr["ATBUsageCount"] = noOfATBUsage;
                    dr["ATBAmount"] = ATBAmount;

                    // STB values are written only when a cause above zero is given. Otherwise the
                    // values already in the row stay.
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
                            // A positive SEClaimMessageTreatmentsID marks a treatment that already
                            // has an ID, and its row state is left alone.
                            if (Functions.NotDBNullInt(dr2["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                // SetAdded only works on an Unchanged row, so AcceptChanges comes
                                // first to reset the state. Any treatment row without a positive
                                // ID then goes to validation as an insert, whatever its earlier
                                // state was.
                                dr2.AcceptChanges();
                                dr2.SetAdded();
                            }
                            if (setPlannedTreatmentDate)
                            {
                                dr2["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }

                    string orgNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;
                    // TandenValidateClaimRequest_V3 returns null when no patient is selected, and
                    // vcr.itemresult below is then read from that null.
                    vcr = TandenValidateClaimRequest_V3(orgNo, ref dsClaim, claimMode);
                    ssi.Close();

                    bool successfull = true;

                    // Only an item with status Errors fails the validation. A null itemresult, or
                    // items with any other status, count as passed.
                    if (vcr.itemresult != null)
                    {
                        for (int i = 0; i < vcr.itemresult.Length; i++)
                        {
                            if (vcr.itemresult[i].status == OPUS.DataAccess.Dental.TandenV3.ValidateClaimItemStatusType.Errors)
                            {
                                successfull = false;
                            }
                        }
                    }

                    // The approval message depends on showValidatedOkMsg. The failure message is
                    // always shown.
                    if (successfull && showValidatedOkMsg)
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    else if (!successfull)
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                }
                return vcr;
            }
            catch (OpusException ex)
            {
                ssi.Close();
                throw ex;
            }
            finally
            {
                // finally closes the progress window on every exit, including exceptions other
                // than OpusException, so Close can run twice on one path.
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
            ValidateClaimResponse3Type validateResponse = TandenValidateClaimRequest_V3(organizationNumber, ref dsToValidate, claimMode);
            // Saving depends only on getting a response, not on its item statuses. A null response
            // returns the dataset unsaved, and the STB amount is always saved as zero here.
            if (validateResponse != null)
                return TandenSaveClaimRequest_V3(dsToValidate, validateResponse, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0.0m);
            return dsToValidate;
        }

        /// <summary>
        /// Submit and save list of claims and do separat validation on each
        /// </summary>
        /// <param name="ds"></param>
        /// <returns>DataSet con resultado de la interaccion con FK</returns>
        private DataSet SubmitAndSaveClaimRequests_V3(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            string country;
            string personalNo;
            string EUCertificateNo;
            string passportNo;
            int clinicID;
            DateTime createdDate;
            DataRow[] personData;
            // Clone copies only the schema and relations. Rows are imported into dsToValidate one
            // claim at a time and nothing here removes them, so claims imported earlier stay in it
            // on later passes.
            DataSet dsToValidate = ds.Clone();
            DataSet final = new DataSet();
            int i = 0;
            foreach (DataRow row in ds.Tables["SEClaimMessage"].Rows)
            {
                dsToValidate.Tables["SEClaimMessage"].ImportRow(row);
                DataRow[] rows = row.GetChildRows("SEClaimMessageTreatments");
                foreach (DataRow rowTreatments in rows)
                {
                    dsToValidate.Tables["SEClaimMessageTreatments"].ImportRow(rowTreatments);
                }

                // The filter is built from the raw PatientActor_ID value. tableName must be a
                // table in ds, and columnNamePatientActorID must be a column that can be compared
                // with it.
                personData = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + row["PatientActor_ID"]);
                // With no matching person row the claim is neither submitted nor marked with an
                // error, but its data is still merged into the result below.
                if (personData.Length > 0)
                {
                    DataRow r = personData[0];
                    country = r[columnNameCountry].ToString();
                    personalNo = r[columnNameDisplayedPersonalNo].ToString();
                    EUCertificateNo = r[columnNameEuCertificate].ToString();
                    passportNo = r[columnNamePassportNo].ToString();
                    clinicID = (int)(row["ClinicID"]);
                    createdDate = (DateTime)(row["CreatedDate"]);

                    try
                    {
                        // A claim is submitted only if CountPreviousClaims returns zero for this
                        // clinic, patient and creation date. Otherwise it is held back with a row
                        // error.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true) == 0)
                        {
                            // Rows are imported in order and never removed here, so before this
                            // call i is the index of the claim just imported into the
                            // SEClaimMessage table of dsToValidate. i also counts claims that were
                            // skipped.
                            dsToValidate = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V3(businessID, orgNo, i, dsToValidate, country, personalNo, EUCertificateNo, passportNo);
                        }
                        else
                        {
                            // The error goes on the row in the caller's ds, not on the copy
                            // already imported into dsToValidate.
                            row.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                        }
                    }
                    catch (OpusException ex)
                    {
                        base.HandleError(ex);
                        row.RowError = ex.Message;
                        // Only OpusException is caught per claim. Answering No stops the batch and
                        // returns what has been merged so far, including the current pass. Any
                        // other exception ends the whole loop.
                        if (DialogResult.No == OPUS.UI.General.UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            final.Merge(dsToValidate);
                            return final;
                        }
                    }
                }
                i++;
                // final starts empty, so the first Merge takes its schema from dsToValidate. Later
                // merges add to it or overwrite by key.
                final.Merge(dsToValidate);
            }

            return final;
        }

        /// <summary>
        /// Hämta och spara tandenWebServiceSvar
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V3(businessID, clinicID);
        }

        public DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V3(businessID, clinicID, requestID);
        }

        /// <summary>
        /// Get info about on FK.respons
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public DataSet GetSeFKResponseMessageByID_V3(int SeFKResponseMessageID)
        {
            return OpusGlobal.Instance().DentalWebService.GetSeFKResponseMessageByID(SeFKResponseMessageID);
        }

        public Guid TandenTestRoundTrip_V3(string organizationNo, string clinicID, string dentistID)
        {
            // A round trip needs an active business with a positive ActorID, otherwise Guid.Empty
            // is returned.
            if (OpusGlobal.Instance().ActiveBusiness.ActorID > 0)
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestRoundTrip_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
            }
            return System.Guid.Empty;
        }

        public Guid TandenTestConnectivity_V3(string organizationNo)
        {
            // Connectivity is only tested when a License actor is selected, otherwise Guid.Empty
            // is returned.
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.License))
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            }
            return System.Guid.Empty;
        }

        public int TandenGetMessage_V3(string organizationNo, string clinicID, int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V3(businessID, organizationNo, clinicID);
        }

        public int TandenGetMessage_V3(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V3(businessID, organizationNo, clinicID, requestID);
        }

        public DataSet TandenGetSubmitClaimResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse(businessID);
        }

        public DataSet TandenGetErrorResponse_V3(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetErrorResponse(businessID);
        }

        /// <summary>
        /// Same steps and rules as ValidateRequest_V3, but with TandenV4 types and
        /// TandenValidateClaimRequest_V4. Only an item status of TandenV4 Errors fails.
        /// </summary>
        public object ValidateRequest_V4(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause, bool setTeeth, int teethCount, int untreatedTeehCount,
            bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode,
            Form parent, bool showValidatedOkMsg)
        {
            ValidateClaimResponse4Type vcr = null;
            frmSynchronousStatusInfo ssi = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicID = OpusGlobal.Instance().ActiveBusiness.ClinicNo;
                string webUserID = OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (OpusGlobal.Instance().ActiveEmployee.CountryCode != "" && OpusGlobal.Instance().ActiveEmployee.CountryCode != "SE")
                    webUserID = OpusGlobal.Instance().ActiveEmployee.OrgNo;

                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    ssi.Show();
                    Application.DoEvents();

                    DataRow dr = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    dr["ClinicID"] = clinicID;
                    dr["ProviderSocialInsuranceNo"] = webUserID;

                    if (setTeeth)
                    {
                        dr["TeethCount"] = teethCount;
                        dr["UntreatedTeethCount"] = untreatedTeehCount;
                    }

                    dr["ATBUsageCount"] = noOfATBUsage;
                    dr["ATBAmount"] = ATBAmount;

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
                            // As in V3, a treatment row without a positive ID is reset to
                            // Unchanged so that SetAdded can mark it as an insert.
                            if (Functions.NotDBNullInt(dr2["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                dr2.AcceptChanges();
                                dr2.SetAdded();
                            }
                            if (setPlannedTreatmentDate)
                            {
                                dr2["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }

                    string orgNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;
                    vcr = TandenValidateClaimRequest_V4(orgNo, ref dsClaim, claimMode);
                    ssi.Close();

                    bool successfull = true;

                    if (vcr.itemresult != null)
                    {
                        for (int i = 0; i < vcr.itemresult.Length; i++)
                        {
                            if (vcr.itemresult[i].status == OPUS.DataAccess.Dental.TandenV4.ValidateClaimItemStatusType.Errors)
                            {
                                successfull = false;
                            }
                        }
                    }

                    if (successfull && showValidatedOkMsg)
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    else if (!successfull)
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                }
                return vcr;
            }
            catch (OpusException ex)
            {
                ssi.Close();
                throw ex;
            }
            finally
            {
                if (ssi != null)
                {
                    ssi.Close();
                }
            }

        }

        /// <summary>
        /// Submit xml message to FK and save it if successfully
        /// </summary>
        /// <param name="dsToValidate"></param>
        /// <returns></returns>
        public DataSet TandenSubmitAndSaveClaimRequests_V3(string organizationNumber, ref DataSet dsToValidate, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // Declining the testimonial question returns null and submits nothing.
            DialogResult dlgRes = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (dlgRes == DialogResult.Yes)
            {
                return SubmitAndSaveClaimRequests_V3(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            };
            return null;
        }
    }
}
