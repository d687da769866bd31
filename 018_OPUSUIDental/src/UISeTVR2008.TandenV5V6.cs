// Försäkringskassan "Tanden" members: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService.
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

        /// <summary>
        /// Mark submitted statistik as deleted
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted_V5()
        {
            // No arguments are passed, so the dental web service alone decides which submitted
            // visits it marks.
            OpusGlobal.Instance().DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V5();
        }

        /// <summary>
        /// Get statistik to submit
        /// </summary>
        /// <returns></returns>
        internal System.Data.DataSet GetStatisticalVisitsToSubmit_V5(int seStatisticalVisit_ID)
        {
            // SubmitStatisticalVisits_V5 calls this once per view row to load the data for one
            // visit before sending it.
            return OpusGlobal.Instance().DentalWebService.GetStatisticalVisitsToSubmit_V5(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Get statistik to validate
        /// </summary>
        /// <returns></returns>
        public System.Data.DataSet GetStatisticalVisits_V5(string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.GetStatisticalVisits_V5(clinicID);
        }

        /// <summary>
        /// Validate the Tandvårdsersättningen Claims
        /// </summary>
        /// <param name="organizationNumber">organizationNumber</param>
        /// <param name="dsToValidate">dsToValidate</param>
        /// <returns></returns>
        public ValidateClaimResponse4Type TandenValidateClaimRequest_V6(string organizationNumber, ref DataSet dsToValidate, FKClaimMode claimMode)
        {
            // Returns null when no patient is the active customer;
            // TandenValidateAndSaveClaimRequest_V6 and ValidateRequest_V6 treat null as "nothing
            // validated".
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ph = null;
                int patientID = 0;
                // The claim's patient is read only when exactly one claim row exists. With zero or
                // several rows, patientID stays 0, which matches the active customer only if that
                // customer's ActorID is 0; otherwise a handler is built for ID 0. The cast
                // requires PatientActor_ID to hold an int.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }
                // The handler already loaded for the active customer is reused. Any other patient
                // gets a new PatientHandler, whose data supplies the country code, personal
                // number, EU certificate and passport number sent with the claim.
                if (patientID == _opusGlb.ActiveCustomer.ActorID)
                {
                    ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                }
                else
                {
                    ph = new PatientHandler(patientID, false);
                }
                // dsToValidate goes by ref, so the caller's variable holds whatever dataset the
                // service leaves in it, and later saving works on that dataset.
                return _opusGlb.DentalWebService.TandenValidateClaimRequest_V6(_opusGlb.ActiveBusiness.ActorID,
                     organizationNumber, ref dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo, claimMode);
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Save the FK response
        /// </summary>
        /// <param name="dsToValidate">all info</param>
        /// <param name="claimResponseType">FK response</param>
        /// <returns>all info</returns>
        public DataSet TandenSaveClaimRequest_V6(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID,
string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
        {
            // stbAmount defaults to 0, and that is what TandenValidateAndSaveClaimRequest_V6
            // sends, since it omits the argument.
            return _opusGlb.DentalWebService.TandenSaveClaimRequest_V6(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// This shorter overload forwards only the claim data and the FK response, with no license,
        /// customer, record text or amount values.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V6(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType)
        {
            return _opusGlb.DentalWebService.TandenSaveClaimRequest_V6(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Submits a batch of claims one at a time and returns every handled claim in one dataset.
        /// Claims that were refused or failed carry a RowError on both the caller's row and the
        /// returned copy.
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V5(int businessID, string orgNo, DataSet ds,
            string tableName, string columnNamePatientActorID, string columnNameCountry,
            string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // This starts with no tables, so its schema comes from the first per-claim dataset
            // merged into it.
            DataSet dsClaims = new DataSet();
            foreach (DataRow dr in ds.Tables["SEClaimMessage"].Rows)
            {
                // Clone copies tables and relations but no rows, so each claim travels in its own
                // dataset. That dataset holds one SEClaimMessage row plus only the treatments
                // reached through the SEClaimMessageTreatments relation.
                DataSet dsClaim = ds.Clone();
                dsClaim.Tables["SEClaimMessage"].ImportRow(dr);
                foreach (DataRow drTreat in dr.GetChildRows("SEClaimMessageTreatments"))
                {
                    dsClaim.Tables["SEClaimMessageTreatments"].ImportRow(drTreat);
                }
                // Identity data is looked up in the caller-named table with a text filter; for
                // example, column "PatientID" and actor 42 give "PatientID = 42". When no row
                // matches, the claim is merged below unsent and without a row error.
                DataRow[] drArys = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + dr["PatientActor_ID"].ToString());
                if (drArys.Length > 0)
                {
                    // If the table holds several rows for the same patient, only the first match
                    // is used.
                    DataRow drArys_0 = drArys[0];
                    string country = drArys_0[columnNameCountry].ToString();
                    string displayedPersonalNo = drArys_0[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = drArys_0[columnNameEuCertificate].ToString();
                    string passportNo = drArys_0[columnNamePassportNo].ToString();

                    //  validate that the patient has no previous claims
                    int clinicId = (int)dr["ClinicID"];
                    DateTime createdDate = (DateTime)dr["CreatedDate"];
                    try
                    {
                        // A claim is sent only when CountPreviousClaims reports none for this
                        // clinic, personal number and creation date. Otherwise the message about
                        // earlier unsent claims is set on both rows, so the caller's grid and the
                        // returned set both show it.
                        if (OpusGlobal.Instance().DentalWebService.CountPreviousClaims(clinicId, displayedPersonalNo, createdDate, true) == 0)
                        {
                            dsClaim = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V5(businessID, orgNo
                                , 0, dsClaim, country, displayedPersonalNo, euCertificate, passportNo);
                        }
                        else
                        {
                            dr.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan." +
                                "\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            dsClaim.Tables["SEClaimMessage"].Rows[0].RowError = dr.RowError;
                        }
                    }
                    catch (OpusException ex)
                    {
                        // After the error is reported, answering No merges this failed claim and
                        // returns the claims handled so far, leaving later rows untouched. Any
                        // other answer falls through to the merge below and moves on. Exceptions
                        // other than OpusException are not caught here.
                        HandleError(ex);
                        dr.RowError = ex.Message;
                        dsClaim.Tables["SEClaimMessage"].Rows[0].RowError = dr.RowError;
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            // save the validated claims
                            dsClaims.Merge(dsClaim);
                            return dsClaims;
                        }
                    }
                }
                // save the validated claims
                dsClaims.Merge(dsClaim);
            }
            return dsClaims;
        }

        /// <summary>
        /// Send and Save the Tandvårds Abonnemang
        /// </summary>
        /// <param name="dsContracts">contracts to send</param>
        /// <returns></returns>
        public DialogResult TandenSubmitDentalCareContracts_V5(DataSet dsContracts)
        {
            // Confirmation is asked once for the whole batch. Any answer other than Yes is
            // returned at once and nothing is sent.
            OpusGlobal opusGlb = OpusGlobal.Instance();
            DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());

            if (result != DialogResult.Yes)
            {
                return result;
            }
            PatientHandler ph = null;
            DataRow drContract = null;
            List<string> codes = new List<string>();
            // Org numbers are compared with dashes removed, so "123456-7890" equals "1234567890".
            // ClinicNo must parse as an int, or int.Parse throws before any row is handled.
            string businessOrgNo = opusGlb.ActiveBusiness.OrgNo;
            int businessClinicID = int.Parse(opusGlb.ActiveBusiness.ClinicNo);
            int clinicID = 0;
            int patientActorID = 0;

            // Rows are processed in order. A row from another organisation or clinic throws and
            // stops the loop, but rows before it have already been sent.
            for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
            {
                drContract = dsContracts.Tables["SeDentalCareContract"].Rows[i];
                string orgNo = Functions.NotDBNullString(drContract["OrganizationNumber"]);
                clinicID = Functions.NotDBNullInt(drContract["ClinicID"]);
                if (orgNo.Replace("-", "") != businessOrgNo.Replace("-", "") || clinicID != businessClinicID)
                {
                    throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
                }
                // Rows that already have a SubmitDate fall through every branch below untouched.
                // Only unsent rows load a patient handler, and ph keeps that handler until the
                // next unsent row.
                if (drContract["SubmitDate"] == DBNull.Value)
                {
                    patientActorID = int.Parse(drContract["PatientActor_ID"].ToString());
                    if (patientActorID == opusGlb.ActiveCustomer.ActorID)
                    {
                        ph = (PatientHandler)opusGlb.ActiveCustomerHandler;
                    }
                    else
                    {
                        ph = new PatientHandler(patientActorID, false);
                    }
                }
                // A missing DentalCareContractID marks a new contract. It is submitted with the
                // diagnosis codes linked to it through SeDentalCareContract_ID.
                if (drContract["SubmitDate"] == DBNull.Value && drContract["DentalCareContractID"] == DBNull.Value)
                {
                    foreach (DataRow dr in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " + drContract["SeDentalCareContractID"].ToString()))
                    {
                        codes.Add(dr["DiagnosisCode"].ToString());
                    }
                    opusGlb.DentalWebService.TandenSubmitDentalCareContract_V5(drContract, codes, ph.Data.CountryCode
                        , ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                }
                else if (drContract["SubmitDate"] == DBNull.Value && drContract["DentalCareContractID"] != DBNull.Value)
                {
                    if (drContract["CancelContract"] != DBNull.Value || drContract["ChangedEndDate"] != DBNull.Value)
                    {
                        // cancel or change the end date
                        DataSet dsToExport = dsContracts.Clone();
                        dsToExport.Tables["SeDentalCareContract"].ImportRow(drContract);
                        opusGlb.DentalWebService.TandenModifyDentalCareContract_V5(dsToExport.Tables[0].Rows[0], ph.Data.CountryCode
                            , ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                    }
                    else
                    {
                        // just get new message with current diagnoses
                        DataSet dsToExport = dsContracts.Clone();
                        dsToExport.Tables["SeDentalCareContract"].ImportRow(drContract);

                        // Business_ID is parsed from the contract row itself, while the org number
                        // comes from the active business.
                        opusGlb.DentalWebService.TandenUpdateSubscription_V5(int.Parse(drContract["Business_ID"].ToString()), businessOrgNo,
                            ref dsToExport, ph.Data.CountryCode,
                            ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
                    }
                }
                // The list is reused for every row, so it is emptied here to keep one contract's
                // diagnoses out of the next contract's request.
                codes.Clear();
            }
            // Reached only when the user answered Yes and no row threw, so the result here is
            // always Yes.
            return result;
        }

        /// <summary>
        /// Send and Save the Tandvårdsersättningen Claims
        /// </summary>
        /// <param name="organizationNumber">organizationNumber</param>
        /// <param name="dsToValidate">dsToValidate</param>
        /// <returns></returns>
        public DialogResult TandenSubmitAndSaveClaimRequest_V5(string organizationNumber, ref DataSet dsToValidate)
        {
            // Uses the same patient lookup as TandenValidateClaimRequest_V6, but runs after the
            // user's confirmation instead of after a check that a patient is selected.
            DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());

            if (DialogResult.Yes == result)
            {
                PatientHandler ph = null;
                int patientID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }
                if (patientID == OpusGlobal.Instance().ActiveCustomer.ActorID)
                {
                    ph = (PatientHandler)OpusGlobal.Instance().ActiveCustomerHandler;
                }
                else
                {
                    ph = new PatientHandler(patientID, false);
                }
                // The dataset returned by the service replaces the caller's dataset through ref.
                dsToValidate = OpusGlobal.Instance().DentalWebService.TandenSubmitAndSaveClaimRequest_V5(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNumber,
                    0, dsToValidate, ph.Data.CountryCode, ph.Data.DisplayedPersonalNo, ph.Data.EUCertificateNo, ph.Data.PassportNo);
            }
            else
            {
                // Any answer other than Yes only shows a warning, padded with blank lines, that
                // the request is saved but not sent to FK. The dialog result is returned either
                // way.
                UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
            }
            return result;
        }



        /// <summary>
        /// Forwards to the service unchanged; the FK contract responses are processed there for
        /// this business and clinic.
        /// </summary>
        public DataSet ProcessDentalCareContractResponses_V5(int businessID, string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessDentalCareContractResponses_V5(businessID, clinicID);
        }

        /// <summary>
        /// Get all records from SEFKResponseMessage by ID
        /// </summary>
        /// <param name="SeFKResponseMessageID">Table Key</param>
        /// <returns>DataSet</returns>
        public DataSet GetSeFKResponseMessageByID_V5(int SeFKResponseMessageID)
        {
            // Returns the service's dataset for the given SeFKResponseMessage key without changes.
            return OpusGlobal.Instance().DentalWebService.GetSeFKResponseMessageByID_V5(SeFKResponseMessageID);
        }

        /// <summary>
        /// Delete PaymentSpecification record by ID
        /// </summary>
        /// <param name="SeFKResponseMessageID">Table Key</param>
        /// <returns></returns>
        public Boolean DeletePaymentSpecificationByID_V5(int SeFKResponseMessageID)
        {
            // The service's bool result is returned directly; exceptions are not caught here.
            return OpusGlobal.Instance().DentalWebService.DeletePaymentSpecificationByID_V5(SeFKResponseMessageID);
        }

        /// <summary>
        /// Any exception is shown to the user and reported as false, so a caller cannot tell a
        /// failure from a false result returned by the service.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V5(int SeClaimMessageID, string newClaimID)
        {
            try
            {
                return OpusGlobal.Instance().DentalWebService.UpdateClaimIDBySeClaimMessageID_V5(SeClaimMessageID, newClaimID);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Test connectivity TandenTestRoundTrip
        /// </summary>
        /// <returns></returns>
        public Guid TandenTestRoundTrip_V5(string organizationNo, string clinicID, string dentistID)
        {
            // Without an active business (ActorID 0 or less), no request is made and Guid.Empty is
            // returned for callers to test.
            if (OpusGlobal.Instance().ActiveBusiness.ActorID > 0)
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestRoundTrip_V5(OpusGlobal.Instance().ActiveBusiness.ActorID
                    , organizationNo, clinicID, dentistID);

            }
            else
            {
                return System.Guid.Empty;
            }

        }





        /// <summary>
        /// This and the getters below forward businessID to the matching service call and return
        /// its dataset directly.
        /// </summary>
        public System.Data.DataSet TandenGetSubmitClaimResponse_V5(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubmitClaimResponse_V5(businessID);
        }

        public System.Data.DataSet TandenGetPreAssessmentClaimResponse_V5(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetPreAssessmentClaimResponse_V5(businessID);
        }

        public System.Data.DataSet TandenGetTestRoundTripResponse_V5(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetTestRoundTripResponse_V5(businessID);
        }

        public System.Data.DataSet TandenGetSubscriptionDentalcareResponse_V5(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetSubscriptionDentalcareResponse_V5(businessID);
        }

        public System.Data.DataSet TandenGetErrorResponse_V5(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetErrorResponse_V5(businessID);
        }

        public System.Data.DataSet TandenGetPaymentSpecificationResponse_V5(int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetPaymentSpecificationResponse_V5(businessID);
        }



        /// <summary>
        /// Validate the patient espicialy to get the InsuranceLevel
        /// </summary>
        /// <returns></returns>
        public System.Data.DataSet TandenCheckPatient_V6()
        {
            // Only a selected patient is checked. The active customer is cast to Patient to read
            // the country code, EU certificate and passport number; otherwise null is returned.
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                Patient p = (Patient)_opusGlb.ActiveCustomer;
                return _opusGlb.DentalWebService.TandenCheckPatient_V6(_opusGlb.ActiveBusiness.ActorID
                    , _opusGlb.ActiveBusiness.ClinicNo, _opusGlb.ActiveBusiness.OrgNo
                    , _opusGlb.ActiveCustomer.ActorID, _opusGlb.ActiveCustomer.DisplayedPersonalNo, p.CountryCode
                    , p.EUCertificateNo, p.PassportNo, false);
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Register the patient espicialy to get the InsuranceLevel
        /// </summary>
        /// <returns>Dataset with info about the registered patient (PatientInsuranceInfo)</returns>
        public System.Data.DataSet RegisterPatient_V6(string orgNo,string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet ds = null;
            // The user must confirm first. On any other answer, null is returned and no
            // registration is sent.
            DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == result)
            {
                ds = _opusGlb.DentalWebService.TandenRegisterPatient_V6(_opusGlb.ActiveBusiness.ActorID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
            }
            return ds;
        }


        /// <summary>
        /// Validate the Tandvårdsersättningen Claims and saved the response
        /// </summary>
        /// <param name="organizationNumber">organizationNumber</param>
        /// <returns>the claim</returns>
        public DataSet TandenValidateAndSaveClaimRequest_V6(string organizationNumber, DataSet dsToValidate,
            int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            // Validation may replace dsToValidate through ref, and that dataset is the one saved.
            // A null response, as when no patient is selected, returns the data unsaved.
            ValidateClaimResponse4Type claimResponseType = TandenValidateClaimRequest_V6(organizationNumber, ref dsToValidate, claimMode);

            if (claimResponseType != null)
                return TandenSaveClaimRequest_V6(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                    recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
            else
                return dsToValidate;
        }

        private DataSet SubmitAndSaveClaimRequests_V6(int businessID, string orgNo, DataSet ds,
            string tableName, string columnNamePatientActorID, string columnNameCountry,
            string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // Same flow as SubmitAndSaveClaimRequests_V5: clone per claim, identity lookup,
            // earlier-claims check, and the ask-to-continue rule on OpusException.
            DataSet dsClaims = new DataSet();
            foreach (DataRow dr in ds.Tables["SEClaimMessage"].Rows)
            {
                DataSet dsClaim = ds.Clone();
                dsClaim.Tables["SEClaimMessage"].ImportRow(dr);
                foreach (DataRow drTreat in dr.GetChildRows("SEClaimMessageTreatments"))
                {
                    dsClaim.Tables["SEClaimMessageTreatments"].ImportRow(drTreat);
                }
                DataRow[] drArys = ds.Tables[tableName].Select(columnNamePatientActorID + " = " + dr["PatientActor_ID"].ToString());
                if (drArys.Length > 0)
                {
                    DataRow drArys_0 = drArys[0];
                    string country = drArys_0[columnNameCountry].ToString();
                    string displayedPersonalNo = drArys_0[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = drArys_0[columnNameEuCertificate].ToString();
                    string passportNo = drArys_0[columnNamePassportNo].ToString();

                    //  validate that the patient has no previous claims
                    int clinicId = (int)dr["ClinicID"];
                    DateTime createdDate = (DateTime)dr["CreatedDate"];
                    try
                    {
                        if (_opusGlb.DentalWebService.CountPreviousClaims(clinicId, displayedPersonalNo, createdDate, true) == 0)
                        {
                            // The only difference from the V5 flow is that submission goes through
                            // the service's V6 call.
                            dsClaim = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V6(businessID, orgNo
                                , 0, dsClaim, country, displayedPersonalNo, euCertificate, passportNo);
                        }
                        else
                        {
                            dr.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan." +
                                "\nDu måste skicka in dessa räkningar innan denna rad kan skickas!";
                            dsClaim.Tables["SEClaimMessage"].Rows[0].RowError = dr.RowError;
                        }
                    }
                    catch (OpusException ex)
                    {
                        HandleError(ex);
                        dr.RowError = ex.Message;
                        dsClaim.Tables["SEClaimMessage"].Rows[0].RowError = dr.RowError;
                        // Answering No stops the batch and returns the claims handled so far,
                        // including this failed one. Any other answer continues with the next
                        // claim.
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            // save the validated claims
                            dsClaims.Merge(dsClaim);
                            return dsClaims;
                        }
                    }
                }
                // save the validated claims
                dsClaims.Merge(dsClaim);
            }
            return dsClaims;
        }

        /// <summary>
        /// Send and Save the Tandvårdsersättningen Claims
        /// </summary>
        /// <param name="organizationNumber">organizationNumber</param>
        /// <param name="dsToValidate">dsToValidate</param>
        /// <returns></returns>
        public DataSet TandenSubmitAndSaveClaimRequests_V5(string organizationNumber, ref DataSet dsToValidate,
            string tableName, string columnNamePatientActorID, string columnNameCountry,
            string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // A null result means the user declined and nothing was sent. dsToValidate is passed
            // by ref but is not reassigned here.
            DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());

            if (DialogResult.Yes == result)
            {
                return this.SubmitAndSaveClaimRequests_V5(OpusGlobal.Instance().ActiveBusiness.ActorID,
                    organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry,
                    columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            }
            else
                return null;
        }

        /// <summary>
        /// Send the claim request messages to FK and save the response
        /// </summary>
        /// <param name="organizationNumber">organisation number</param>
        /// <param name="dsToValidate">the info</param>
        /// <param name="tableName">Table name that to be exported</param>
        /// <param name="columnNamePatientActorID">Patient column name</param>
        /// <param name="columnNameCountry">Country column name</param>
        /// <param name="columnNameDisplayedPersonalNo">personal number column name</param>
        /// <param name="columnNameEuCertificate">EU-card column name</param>
        /// <param name="columnNamePassportNo">passport column name</param>
        /// <returns>Validated claims</returns>
        public DataSet TandenSubmitAndSaveClaimRequests_V6(string organizationNumber, ref DataSet dsToValidate,
            string tableName, string columnNamePatientActorID, string columnNameCountry,
            string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            DialogResult result = UserMessage.ShowQuestion(GetTestimonalMessage());

            if (DialogResult.Yes == result)
            {
                // The active business's ActorID is used as the business for every claim in the
                // batch.
                return this.SubmitAndSaveClaimRequests_V6(_opusGlb.ActiveBusiness.ActorID,
                    organizationNumber, dsToValidate, tableName, columnNamePatientActorID, columnNameCountry,
                    columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            }
            else
                return null;
        }

        /// <summary>
        /// This overload passes a request ID to the service; the one below omits it.
        /// </summary>
        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID, Guid requestID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V5(businessID, clinicID, requestID);
        }

        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID)
        {
            return OpusGlobal.Instance().DentalWebService.ProcessClaimResponses_V5(businessID, clinicID);
        }

        /// <summary>
        /// These three overloads differ only in the arguments they forward. The service takes
        /// businessID first, unlike these wrappers.
        /// </summary>
        public FKResponseResultType TandenGetMessage_V5(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V5(businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        public int TandenGetMessage_V5(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V5(businessID, organizationNo, clinicID, requestID);
        }

        public int TandenGetMessage_V5(string organizationNo, string clinicID, int businessID)
        {
            return OpusGlobal.Instance().DentalWebService.TandenGetMessage_V5(businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Submit statistik
        /// </summary>
        internal void SubmitStatisticalVisits_V5(System.Data.DataView dataView)
        {
            // An empty view returns before the status form is shown.
            if (dataView.Count < 1)
            {
                return;
            }
            frmSynchronousStatusInfo fr = new frmSynchronousStatusInfo(1);
            fr.Show();
            try
            {
                foreach (System.Data.DataRowView dataViewRow in dataView)
                {
                    // Each row's SeStatisticalVisitID must parse as an int. A visit whose first
                    // returned table is empty is skipped without sending.
                    System.Data.DataSet ds = GetStatisticalVisitsToSubmit_V5(int.Parse(dataViewRow["SeStatisticalVisitID"].ToString()));
                    if (ds.Tables[0].Rows.Count > 0)
                        OpusGlobal.Instance().DentalWebService.TandenStatisticalVisitRequest_V5(dataViewRow, ds);
                }
                fr.Close();
            }
            catch (Exception ex)
            {
                // The status form is closed before the exception is rethrown, so a failure does
                // not leave it open.
                fr.Close();
                throw ex;
            }
        }

        /// <summary>
        /// Test connectivity
        /// </summary>
        /// <returns></returns>
        public Guid TandenTestConnectivity_V5(string organizationNo)
        {
            // Requires an actor of type FKSEClaimREQ to be selected; otherwise Guid.Empty is
            // returned without a request.
            if (OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.FKSEClaimREQ))
            {
                return OpusGlobal.Instance().DentalWebService.TandenTestConnectivity_V5(OpusGlobal.Instance().ActiveBusiness.ActorID, organizationNo);
            }
            else
            {
                return System.Guid.Empty;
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
            // Stays null, and is returned as null, when the claim set has no SeClaimMessage row or
            // when TandenValidateClaimRequest_V6 returns null. Otherwise the FK response is
            // returned as object.
            ValidateClaimResponse4Type claimQuery = null;

            frmSynchronousStatusInfo frm = new frmSynchronousStatusInfo(1);
            try
            {
                string clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
                // Dashes are stripped from the employee's personal number, so "12-34" becomes
                // "1234". An employee whose country code is neither empty nor "SE" sends OrgNo
                // instead.
                string socialInsuranceNo = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");
                if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
                    socialInsuranceNo = _opusGlb.ActiveEmployee.OrgNo;

                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    // DoEvents lets the status form paint before the blocking validation call.
                    frm.Show();
                    Application.DoEvents();
                    // Only the first claim row is updated and validated.
                    DataRow drClaim = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    drClaim["ClinicID"] = clinicNo;
                    drClaim["ProviderSocialInsuranceNo"] = socialInsuranceNo;
                    // Teeth counts are written only when setTeeth is true, and the STB values only
                    // when STBCause is above 0. Otherwise the row keeps the values it already had.
                    if (setTeeth)
                    {
                        drClaim["TeethCount"] = teethCount;
                        drClaim["UntreatedTeethCount"] = untreatedTeehCount;
                    }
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
                            // SetAdded works only on unchanged rows, so AcceptChanges comes first.
                            // Together they mark treatments whose ID reads as 0 or less as new
                            // rows.
                            if (Functions.NotDBNullInt(dr["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                dr.AcceptChanges();
                                dr.SetAdded();
                            }
                            if (setPlannedTreatmentDate)
                            {
                                dr["PlannedTreatmentDate"] = plannedTreatmentDate;
                            }
                        }
                    }
                    string orgNo = _opusGlb.ActiveBusiness.OrgNo;
                    claimQuery = this.TandenValidateClaimRequest_V6(orgNo, ref dsClaim, claimMode);
                    frm.Close();
                    if (claimQuery == null)
                    {
                        return null;
                    }
                    // Validation passes unless some item has status D. A null itemresult counts as
                    // passed.
                    bool authToContinue = true;
                    if (claimQuery.itemresult != null)
                    {
                        for (int i = 0; i < claimQuery.itemresult.Length; i++)
                        {
                            // A single D (denied) item marks the whole validation as not approved.
                            if (claimQuery.itemresult[i].status == ValidateClaimItemStatusType.D)
                            {
                                authToContinue = false;
                            }
                        }
                    }
                    // A passed validation shows a note only when showValidatedOkMsg is set, while
                    // a failed one is always reported to the parent form.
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
                // Other exception types skip this catch but still reach the finally block, which
                // closes the form.
                frm.Close();
                throw ex;
            }
            finally
            {
                if (frm != null)
                {
                    frm.Close();
                }
            }
        }

        public Guid TandenPreAssessmentClaimRequest_V6(string organizationNumber, ref DataSet dsToValidate)
        {
            // Pre-assessment accepts only a claim for the active customer. patientID stays 0
            // unless exactly one claim row exists, and any value other than the handler's ActorID
            // returns Guid.Empty without a request.
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ph = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                int patientID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                {
                    patientID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];
                }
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
    }
}
