// Försäkringskassan "Tanden" members: they use the FK schema types of
// OPUS.DataAccess.Dental.TandenV2..V8 (ValidateClaimResponse*Type, TreatmentPerformedType, DentistRoleType, ErrorResponseType ...)
// and the Tanden pieces of 009 DentalWebService.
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

        /// <summary>
        /// This method update the ClaimID for a specefic SeClaimMessage by SeClaimMessageID
        /// </summary>
        /// <param name="SeClaimMessageID">The SeClaimMessage to change.</param>
        /// <param name="newClaimID">The new ClaimID to set on the SeClaimMessage Row.</param>
        /// <returns></returns>
        public bool UpdateClaimIDBySeClaimMessageID_V7(int SeClaimMessageID, string newClaimID)
        {
            // Any exception from the service call is caught here and shown to the user as a
            // message box. The caller then gets false instead of the exception.
            try
            {
                return _opusGlb.DentalWebService.UpdateClaimIDBySeClaimMessageID_V7(SeClaimMessageID, newClaimID);
            }
            catch (Exception ex)
            {
                // Only the exception's message text is shown. The exception is not rethrown, so
                // its type and stack trace do not reach the caller.
                UserMessage.ShowError(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// This method delete a specefic SeFKResponseMessage by SeFKResponseMessageID
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public bool DeletePaymentSpecificationByID_V7(int SeFKResponseMessageID)
        {
            // Unlike the ClaimID update above, this delete has no try/catch, so any exception from
            // the web service goes straight to the caller.
            return _opusGlb.DentalWebService.DeletePaymentSpecificationByID_V7(SeFKResponseMessageID);
        }

        /// <summary>
        /// Takes no arguments and passes nothing of this form's state, so which statistical visits
        /// get marked is decided entirely by the service call.
        /// </summary>
        internal void SetSubmittedStatisticalVisitAsDeleted_V6()
        {
            _opusGlb.DentalWebService.SetSubmittedStatisticalVisitAsDeleted_V6();
        }

        /// <summary>
        /// Returns the service's DataSet for one statistical visit ID. SubmitStatisticalVisits_V6
        /// calls this once per view row and sends the visit only when the first table of the result
        /// has rows.
        /// </summary>
        internal DataSet GetStatisticalVisitsToSubmit_V6(int seStatisticalVisit_ID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisitsToSubmit_V6(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Straight pass-through that lists statistical visits for the given clinic ID, which is
        /// passed as a string here.
        /// </summary>
        public DataSet GetStatisticalVisits_V6(string clinicID)
        {
            return _opusGlb.DentalWebService.GetStatisticalVisits_V6(clinicID);
        }

        /// <summary>
        /// This method get a specefic SeFKResponseMessage by SeFKResponseMessageID
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public DataSet GetSeFKResponseMessageByID_V6(int SeFKResponseMessageID)
        {
            // Read-only lookup by ID, passed straight to the service.
            // GetSeFKResponseMessageByID_V7 further down does the same through the V7 service
            // call.
            return _opusGlb.DentalWebService.GetSeFKResponseMessageByID_V6(SeFKResponseMessageID);
        }


        /// <summary>
        /// Full overload that forwards the claim DataSet, the V7 validation response, the IDs, both
        /// record texts and the ATB, STB and STE amounts, in the same order. Nothing is checked or
        /// shown to the user here.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V7(DataSet dsToValidate, ValidateClaimResponse5Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount, decimal steAmount)
        {
            return _opusGlb.DentalWebService.TandenSaveClaimRequest_V7( dsToValidate,  claimResponseType,  employeeLicenseID,  businessLicenseID,  customerID,  customerTVRID,  recordTextPatient,  recordTextTVR,  userID,  claimAmount,  atbAmount,  preassessment,  stbAmount,  steAmount);
        }

        /// <summary>
        /// Short overload that forwards only the DataSet and the validation response. Any other
        /// values are left to the matching service overload.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V7(DataSet dsToValidate, ValidateClaimResponse5Type claimResponseType)
        {
            return _opusGlb.DentalWebService.TandenSaveClaimRequest_V7(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// With this method you can submit subscriptions to the TandVR.
        /// </summary>
        /// <param name="dsContracts"></param>
        /// <returns></returns>
        public DialogResult TandenSubmitDentalCareContracts_V6(DataSet dsContracts)
        {
            // The user must confirm with Yes, using the text from GetTestimonalMessage, before
            // anything is sent. Any other answer is returned unchanged and no contract row is
            // read.
            DialogResult dialogResult = UserMessage.ShowQuestion(GetTestimonalMessage());

            if (dialogResult != DialogResult.Yes)
                return dialogResult;

            // patientHandler and clinicIDs are declared outside the loop and reused for each
            // contract row. Only clinicIDs is emptied at the end of each pass.
            PatientHandler patientHandler = null;
            DataRow dr = null;
            List<string> clinicIDs = new List<string>();

            // The active business's organisation number and clinic number are read once, and each
            // contract row is compared with them. int.Parse throws if ClinicNo is not a whole
            // number, and it does so before any row is handled.
            string currentOrgNo = _opusGlb.ActiveBusiness.OrgNo;
            int currentClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            int soapOrgID = 0;
            int patienctActorID = 0;

            // Loop through and handle each contract
            for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
            {
                // Rows are sent to the service one at a time as the loop reaches them. An
                // exception on a later row therefore leaves the earlier rows already submitted.
                dr = dsContracts.Tables["SeDentalCareContract"].Rows[i];
                
                string organizationNo = Functions.NotDBNullString(dr["OrganizationNumber"]);
                // soapOrgID holds the row's ClinicID as an int, read through
                // Functions.NotDBNullInt, and is compared with the active clinic number below.
                soapOrgID = Functions.NotDBNullInt(dr["ClinicID"]);

                // Organisation numbers are compared with their hyphens removed, so "12-34" and
                // "1234" match. The clinic IDs must be equal as integers. A mismatch on any row
                // throws OpusException and stops the loop; rows before it have already been sent.
                if (organizationNo.Replace("-", "") != currentOrgNo.Replace("-", "")
                    || soapOrgID != currentClinicID)
                {
                    throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
                }

                // Get a handler for the patient if not already handled
                if (dr["SubmitDate"] == System.DBNull.Value)
                {
                    // Only rows without a SubmitDate need a patient. If the row's PatientActor_ID
                    // matches the active customer, that customer's handler is reused; otherwise a
                    // new PatientHandler is built for the row's ID. Rows that already have a
                    // SubmitDate match none of the branches below and are skipped.
                    patienctActorID = int.Parse(dr["PatientActor_ID"].ToString());
                    
                    if (patienctActorID == _opusGlb.ActiveCustomer.ActorID)
                        patientHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                    else
                        patientHandler = new PatientHandler(patienctActorID, false);
                }

                // Unsubmitted new contracts are selected
                if (dr["SubmitDate"] == System.DBNull.Value &&
                    dr["DentalCareContractID"] == DBNull.Value)
                {
                    // Add diagnoses
                    foreach (DataRow drDiagnosis in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " +
                        dr["SeDentalCareContractID"].ToString()))
                        clinicIDs.Add(drDiagnosis["DiagnosisCode"].ToString());

                    // A new contract, one with no DentalCareContractID yet, is submitted together
                    // with the DiagnosisCode values of its diagnosis rows. Those rows are found by
                    // matching SeDentalCareContract_ID to this row's SeDentalCareContractID, and
                    // clinicIDs holds the collected codes.
                    _opusGlb.DentalWebService.TandenSubmitDentalCareContract_V6(dr, clinicIDs, patientHandler.Data.CountryCode, patientHandler.Data.DisplayedPersonalNo, patientHandler.Data.EUCertificateNo, patientHandler.Data.PassportNo);
                }

                // Unsubmitted modified contracts are selected
                else if (dr["SubmitDate"] == System.DBNull.Value &&
                    dr["DentalCareContractID"] != DBNull.Value)
                {
                    // An existing contract with CancelContract or ChangedEndDate set is sent as a
                    // modification; without either it goes as a subscription update. Both paths
                    // send a copy that holds only this row.
                    if (dr["CancelContract"] != DBNull.Value ||
                        dr["ChangedEndDate"] != DBNull.Value)
                    {
                        // Clone copies the tables and their schema but no rows, and ImportRow then
                        // adds just this contract. The service call therefore sees a DataSet
                        // holding this single contract row.
                        DataSet ds = dsContracts.Clone();

                        ds.Tables["SeDentalCareContract"].ImportRow(dr);

                        _opusGlb.DentalWebService.TandenModifyDentalCareContract_V6(ds.Tables[0].Rows[0],
                            patientHandler.Data.CountryCode,
                            patientHandler.Data.DisplayedPersonalNo,
                            patientHandler.Data.EUCertificateNo,
                            patientHandler.Data.PassportNo);
                    }
                    else
                    {
                        DataSet ds = dsContracts.Clone();
                        ds.Tables["SeDentalCareContract"].ImportRow(dr);

                        // Business_ID is parsed from the row's text, so a DBNull or non-numeric
                        // value throws here. The copy is passed by ref, but whatever the service
                        // leaves in ds is not read back by this loop.
                        _opusGlb.DentalWebService.TandenUpdateSubscription_V6(int.Parse(dr["Business_ID"].ToString()),
                                currentOrgNo,
                                ref ds, patientHandler.Data.CountryCode,
                                patientHandler.Data.DisplayedPersonalNo,
                                patientHandler.Data.EUCertificateNo,
                                patientHandler.Data.PassportNo);
                    }
                }

                // The diagnosis list is shared by all iterations, so it is emptied after each row.
                // Without this, the codes of one new contract would also be sent with the next
                // one.
                clinicIDs.Clear();

            }

            // Yes is returned only after the loop has handled all rows without an exception.
            return dialogResult;
        }

        /// <summary>
        /// This method checks the XML against the XSD schema and then submits the claim and saves it to the local database.
        /// </summary>
        /// <returns></returns>
        public DialogResult TandenSubmitAndSaveClaimRequest_V6(string organizationNumber, ref DataSet dsToValidate)
        {
            // Same confirmation as for contracts. If the user answers anything but Yes, nothing is
            // sent and a warning says the request is saved but not sent to FK.
            DialogResult dialogResult = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dialogResult)
            {
                PatientHandler patientHandler = null;
                int patientActorID = 0;
                // The patient ID is read only when the claim table has exactly one row. Otherwise
                // patientActorID stays 0 and goes through the same comparison below.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                // If the ID matches the active customer, that customer's handler is reused; any
                // other ID gets a new PatientHandler. The handler supplies the country code,
                // personal number, EU certificate and passport number for the request.
                if (patientActorID == _opusGlb.ActiveCustomer.ActorID)
                    patientHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                else
                    patientHandler = new PatientHandler(patientActorID, false);

                // The caller's DataSet is replaced by the one the service returns, which is why it
                // is passed by ref. The third argument is passed as 0.
                dsToValidate = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V6(_opusGlb.ActiveBusiness.ActorID,
                    organizationNumber,
                    0,
                    dsToValidate,
                    patientHandler.Data.CountryCode,
                    patientHandler.Data.DisplayedPersonalNo,
                    patientHandler.Data.EUCertificateNo,
                    patientHandler.Data.PassportNo);
            }
            else
            {
                UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
            }

            return dialogResult;
        }

        /// <summary>
        /// This method if for respond processing of all types for all patients.
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID)
        {
            // Processes responses for every patient of the business and clinic. The next overload
            // narrows the processing to one request ID.
            return _opusGlb.DentalWebService.ProcessClaimResponses_V6(businessID, clinicID);
        }

        /// <summary>
        /// This method if for respond processing of all types for requestID and patientID.
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID, Guid requestID)
        {
            // Same processing as above, but limited to the responses that belong to requestID.
            return _opusGlb.DentalWebService.ProcessClaimResponses_V6(businessID, clinicID, requestID);
        }

        /// <summary>
        /// This method if for respond processing of all types for each modified subscription.
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessDentalCareContractResponses_V6(int businessID, string clinicID)
        {
            // Pass-through that processes contract responses for the given business and clinic.
            return _opusGlb.DentalWebService.ProcessDentalCareContractResponses_V6(businessID, clinicID);
        }

        /// <summary>
        /// This method delete a specefic SeFKResponseMessage by SeFKResponseMessageID
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public bool DeletePaymentSpecificationByID_V6(int SeFKResponseMessageID)
        {
            // Like the V7 delete, this has no exception handling, so service errors reach the
            // caller.
            return _opusGlb.DentalWebService.DeletePaymentSpecificationByID_V6(SeFKResponseMessageID);
        }

        /// <summary>
        /// This method update the ClaimID for a specefic SeClaimMessage by SeClaimMessageID
        /// </summary>
        /// <param name="SeClaimMessageID">The SeClaimMessage to change.</param>
        /// <param name="newClaimID">The new ClaimID to set on the SeClaimMessage Row.</param>
        /// <returns></returns>
        public bool UpdateClaimIDBySeClaimMessageID_V6(int SeClaimMessageID, string newClaimID)
        {
            // Same pattern as the V7 update: an exception becomes a message box and a false
            // result.
            try
            {
                return _opusGlb.DentalWebService.UpdateClaimIDBySeClaimMessageID_V6(SeClaimMessageID, newClaimID);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// This method asks the TandVR if it can receive a request, with schema version, from the customer's
        /// clinic/department and dentist.
        /// </summary>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <param name="dentistID"></param>
        /// <returns></returns>
        public Guid TandenTestRoundTrip_V6(string organizationNo, string clinicID, string dentistID)
        {
            // A request is made only when the active business has a positive ActorID. Otherwise
            // Guid.Empty is returned, so callers can compare the result with Guid.Empty to see
            // that nothing was sent.
            if (_opusGlb.ActiveBusiness.ActorID > 0)
            {
                return _opusGlb.DentalWebService.TandenTestRoundTrip_V6(_opusGlb.ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
            }

            return Guid.Empty;
        }

        /// <summary>
        /// This method asks the TandVR if it can receive messages from the customer.
        /// </summary>
        /// <param name="organizationNo"></param>
        /// <returns></returns>
        public Guid TandenTestConnectivity_V6(string organizationNo)
        {
            // The gate is CheckIfCustomerIsSelected with ActorType.AccountingOffice. When it
            // returns false, no call is made and Guid.Empty is returned.
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.AccountingOffice))
                return _opusGlb.DentalWebService.TandenTestConnectivity_V6(_opusGlb.ActiveBusiness.ActorID, organizationNo);

            return Guid.Empty;
        }

        /// <summary>
        /// This method obtains all message for the from since last time. The method leads to the
        /// response processing, with TandenProcessResponses, and will only be called when this is needed.
        /// </summary>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <param name="businessID"></param>
        /// <returns>Status of request</returns>
        public int TandenGetMessage_V6(string organizationNo, string clinicID, int businessID)
        {
            // The service takes businessID first while this wrapper takes it last, so the
            // arguments are rearranged here. Callers must keep the wrapper's own order.
            return _opusGlb.DentalWebService.TandenGetMessage_V6(businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// This method obtains all message for the requestID and processes them.
        /// The method leads to the response processing, with TandenProcessResponses,
        /// and will only be called when this is needed.
        /// </summary>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <param name="businessID"></param>
        /// <returns>Status of request</returns>
        public int TandenGetMessage_V6(string organizationNo, string clinicID, int businessID, Guid requestID)
        {
            // Same as the overload above, but narrowed to the messages for requestID.
            return _opusGlb.DentalWebService.TandenGetMessage_V6(businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// This method obtains all message for the requestID and processes them.
        /// The method leads to the response processing, with TandenProcessResponses,
        /// and will only be called when this is needed.
        /// </summary>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <param name="businessID"></param>
        /// <returns>Status of request</returns>
        public FKResponseResultType TandenGetMessage_V6(string organizationNo, string clinicID, int businessID, Guid requestID, bool saveToDB)
        {
            // saveToDB is passed through as given. This overload returns the service's
            // FKResponseResultType instead of an int status.
            return _opusGlb.DentalWebService.TandenGetMessage_V6(businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// This and the next five methods each forward businessID to the matching service lookup
        /// for one kind of stored response: submit claim, pre-assessment, test round trip,
        /// subscription, error and payment specification.
        /// </summary>
        public DataSet TandenGetSubmitClaimResponse_V6(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetSubmitClaimResponse_V6(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V6(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetPreAssessmentClaimResponse_V6(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V6(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetTestRoundTripResponse_V6(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V6(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetSubscriptionDentalcareResponse_V6(businessID);
        }

        public DataSet TandenGetErrorResponse_V6(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetErrorResponse_V6(businessID);
        }

        public DataSet TandenGetPaymentSpecificationResponse_V6(int businessID)
        {
            return _opusGlb.DentalWebService.TandenGetPaymentSpecificationResponse_V6(businessID);
        }



        /// <summary>
        /// Checks the active patient against FK using the active business's actor ID, clinic and
        /// organisation number and the patient's identity fields. When no patient is selected
        /// according to CheckIfCustomerIsSelected, it returns null without calling the service.
        /// </summary>
        public DataSet TandenCheckPatient_V7()
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                // ActiveCustomer is cast to Patient to reach CountryCode, EUCertificateNo and
                // PassportNo. The cast throws InvalidCastException if the active customer is not a
                // Patient. The final false argument is passed as is.
                Patient ptHandler = (Patient)_opusGlb.ActiveCustomer;
                return _opusGlb.DentalWebService.TandenCheckPatient_V7(_opusGlb.ActiveBusiness.ActorID,
                                                                       _opusGlb.ActiveBusiness.ClinicNo,
                                                                       _opusGlb.ActiveBusiness.OrgNo,
                                                                       _opusGlb.ActiveCustomer.ActorID,
                                                                       _opusGlb.ActiveCustomer.DisplayedPersonalNo,
                                                                       ptHandler.CountryCode,
                                                                       ptHandler.EUCertificateNo,
                                                                       ptHandler.PassportNo,
                                                                       false);
            }
            return null;
        }

        /// <summary>
        /// With this method you can register new patients.
        /// </summary>
        /// <param name="orgNo"></param>
        /// <param name="country"></param>
        /// <param name="actorID"></param>
        /// <param name="surname"></param>
        /// <param name="name"></param>
        /// <param name="birthdate"></param>
        /// <param name="displayedPersonalNo"></param>
        /// <param name="euCertificate"></param>
        /// <param name="passportNo"></param>
        /// <returns></returns>
        public DataSet RegisterPatient_V7(string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // ds stays null unless the user answers Yes, so a null result tells the caller that no
            // registration was sent.
            DataSet ds = null;
            if (DialogResult.Yes == UserMessage.ShowQuestion(GetTestimonalMessage()))
            {
                ds = _opusGlb.DentalWebService.TandenRegisterPatient_V7(_opusGlb.ActiveBusiness.ActorID,
                    orgNo,
                    country,
                    actorID,
                    surname,
                    name,
                    birthdate,
                    displayedPersonalNo,
                    euCertificate,
                    passportNo);
            }
            return ds;
        }


        /// <summary>
        /// Sends each SEClaimMessage row of ds as its own claim and collects every per-claim
        /// DataSet in dsReturned. The patient's identity fields are read from another table of ds,
        /// whose table and column names the caller passes in, so one caller can point this at any
        /// table holding those fields.
        /// </summary>
        private DataSet SubmitAndSaveClaimRequests_V7(int businessID, string orgNo, DataSet ds, string tableName, 
            string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            string country;
            string personalNo;
            string euCertificate;
            string passportNo;
            int clinicID;
            DateTime createdDate;
            
            DataSet dsReturned = new DataSet();

            foreach (DataRow dr in ds.Tables["SEClaimMessage"].Rows)
            {
                // Clone gives an empty copy with the same tables and relations. Importing the
                // claim row and the child rows reached through the SEClaimMessageTreatments
                // relation builds a DataSet holding one claim for the service.
                DataSet dsClaim = ds.Clone();
                dsClaim.Tables["SEClaimMessage"].ImportRow(dr);

                foreach (DataRow drClaimTreatment in dr.GetChildRows("SEClaimMessageTreatments"))
                {
                    dsClaim.Tables["SEClaimMessageTreatments"].ImportRow(drClaimTreatment);
                }
                
                // The patient row is found with a filter built as text. For example, a column name
                // "Actor_ID" and a PatientActor_ID of 42 give "Actor_ID = 42". When no row
                // matches, the claim is merged into the result unsent and without a RowError.
                DataRow[] patientRow = ds.Tables[tableName].Select(columnNamePatientActorID +
                    " = " + dr["PatientActor_ID"].ToString());

                if (patientRow.Length > 0)
                {
                    country = patientRow[0][columnNameCountry].ToString();
                    personalNo = patientRow[0][columnNameDisplayedPersonalNo].ToString();
                    euCertificate = patientRow[0][columnNameEuCertificate].ToString();
                    passportNo = patientRow[0][columnNamePassportNo].ToString();
                    // These casts throw if ClinicID is not an int or CreatedDate is DBNull. Such
                    // exceptions are not OpusException, so they leave the method and end the whole
                    // list.
                    clinicID = (int)dr["ClinicID"];
                    createdDate = (DateTime)dr["CreatedDate"];

                    try
                    {
                        // A claim is sent only when CountPreviousClaims returns 0 for this clinic,
                        // personal number and created date. Example: with three claims where the
                        // second gets a count of 2, the first and third are sent and the second
                        // comes back unsent with the error text.
                        int countPastClaimsWithNoAnswer = _opusGlb.DentalWebService.CountPreviousClaims(clinicID, personalNo, createdDate, true);
                        if (countPastClaimsWithNoAnswer == 0)
                        {
                            dsClaim = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V7(businessID, orgNo, 0, dsClaim, country, personalNo, euCertificate, passportNo);
                        }
                        else
                        {
                            // The error is set on both the source row and the one-claim copy. Only
                            // the copy is merged into the result, while the caller's ds keeps the
                            // source row with the same error.
                            dr.RowError = "Det finns räkningar för denna patient på tidigare datum som inte är inskickade till Försäkringskassan.\n" +
                                "Du måste skicka in dessa räkningar innan denna rad kan skickas!";
                            dsClaim.Tables["SEClaimMessage"].Rows[0].RowError = dr.RowError;
                        }
                            
                    }
                    catch (OpusException ex)
                    {
                        // An OpusException stops only this claim: it is reported, its message
                        // becomes the RowError, and the user is asked whether to continue with the
                        // list. Answering No returns what has been merged so far plus this claim,
                        // and rows after it are left out of the result.
                        base.HandleError(ex);
                        dr.RowError = ex.Message;
                        dsClaim.Tables["SEClaimMessage"].Rows[0].RowError = dr.RowError;
                        if (DialogResult.No == UserMessage.ShowQuestion("Vill du fortsätta med listan?"))
                        {
                            dsReturned.Merge(dsClaim);
                            return dsReturned;
                        }
                    }
                }
                // This line is reached for sent, refused and patient-less claims alike, so the
                // result holds one claim for each row processed.
                dsReturned.Merge(dsClaim);
            }
            return dsReturned;
        }

        /// <summary>
        /// With this method you can submit subscriptions to the TandVR.
        /// </summary>
        /// <param name="dsContracts"></param>
        /// <returns></returns>
        public DialogResult TandenSubmitDentalCareContracts_V7(DataSet dsContracts)
        {
            // Works like TandenSubmitDentalCareContracts_V6, with the same confirmation, checks,
            // branches and row copies, but calls the V7 service methods.
            DialogResult dialogResult = UserMessage.ShowQuestion(GetTestimonalMessage());
            
            if (dialogResult != DialogResult.Yes)
                return dialogResult;

            PatientHandler patientHandler = null;
            DataRow dr = null;
            List<string> clinicIDs = new List<string>();

            string currentOrgNo = _opusGlb.ActiveBusiness.OrgNo;
            int currentClinicID = int.Parse(_opusGlb.ActiveBusiness.ClinicNo);
            int soapOrgID = 0;
            int patienctActorID = 0;

            // Loop through and handle each contract
            for (int i = 0; i < dsContracts.Tables["SeDentalCareContract"].Rows.Count; i++)
            {
                dr = dsContracts.Tables["SeDentalCareContract"].Rows[i];

                string organizationNo = Functions.NotDBNullString(dr["OrganizationNumber"]);
                soapOrgID = Functions.NotDBNullInt(dr["ClinicID"]);

                // Same check as in V6: organisation numbers are compared without hyphens and
                // clinic IDs as integers. Any mismatching row throws after the earlier rows have
                // been sent.
                if (organizationNo.Replace("-", "") != currentOrgNo.Replace("-", "")
                    || soapOrgID != currentClinicID)
                {
                    throw new OpusException("Aktiv klinik försöker skicka en annan kliniks abonnemang till Försäkringskassan");
                }

                // Get a handler for the patient if not already handled
                if (dr["SubmitDate"] == System.DBNull.Value)
                {
                    // A handler is resolved only for unsubmitted rows, reusing the active
                    // customer's handler when the IDs match.
                    patienctActorID = int.Parse(dr["PatientActor_ID"].ToString());

                    if (patienctActorID == _opusGlb.ActiveCustomer.ActorID)
                        patientHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                    else
                        patientHandler = new PatientHandler(patienctActorID, false);
                }

                // Unsubmitted new contracts are selected
                if (dr["SubmitDate"] == System.DBNull.Value &&
                    dr["DentalCareContractID"] == DBNull.Value)
                {
                    // Add diagnoses
                    foreach (DataRow drDiagnosis in dsContracts.Tables["SeDentalCareContractDiagnosis"].Select("SeDentalCareContract_ID = " +
                        dr["SeDentalCareContractID"].ToString()))
                        clinicIDs.Add(drDiagnosis["DiagnosisCode"].ToString());

                    // A new contract is sent with the diagnosis codes collected for its
                    // SeDentalCareContractID.
                    _opusGlb.DentalWebService.TandenSubmitDentalCareContract_V7(dr, clinicIDs, patientHandler.Data.CountryCode, patientHandler.Data.DisplayedPersonalNo, patientHandler.Data.EUCertificateNo, patientHandler.Data.PassportNo);
                }

                // Unsubmitted modified contracts are selected
                else if (dr["SubmitDate"] == System.DBNull.Value &&
                    dr["DentalCareContractID"] != DBNull.Value)
                {
                    // Cancelled or end-date-changed contracts go as modifications and the rest as
                    // subscription updates, each as a one-row copy.
                    if (dr["CancelContract"] != DBNull.Value ||
                        dr["ChangedEndDate"] != DBNull.Value)
                    {
                        DataSet ds = dsContracts.Clone();

                        ds.Tables["SeDentalCareContract"].ImportRow(dr);

                        _opusGlb.DentalWebService.TandenModifyDentalCareContract_V7(ds.Tables[0].Rows[0],
                            patientHandler.Data.CountryCode,
                            patientHandler.Data.DisplayedPersonalNo,
                            patientHandler.Data.EUCertificateNo,
                            patientHandler.Data.PassportNo);
                    }
                    else
                    {
                        DataSet ds = dsContracts.Clone();
                        ds.Tables["SeDentalCareContract"].ImportRow(dr);

                        _opusGlb.DentalWebService.TandenUpdateSubscription_V7(int.Parse(dr["Business_ID"].ToString()),
                                currentOrgNo,
                                ref ds, patientHandler.Data.CountryCode,
                                patientHandler.Data.DisplayedPersonalNo,
                                patientHandler.Data.EUCertificateNo,
                                patientHandler.Data.PassportNo);
                    }
                }

                // The shared diagnosis list is emptied so codes do not carry over to the next row.
                clinicIDs.Clear();

            }
            return dialogResult;
        }

        /// <summary>
        /// This method checks the XML against the XSD schema and then submits the claim and saves it to the local database.
        /// </summary>
        /// <returns></returns>
        public DialogResult TandenSubmitAndSaveClaimRequest_V7(string organizationNumber, ref DataSet dsToValidate)
        {
            // Works like TandenSubmitAndSaveClaimRequest_V6, using the same single-row patient
            // rule, the by-ref replacement of dsToValidate and the warning on refusal, but calls
            // the V7 service.
            DialogResult dialogResult = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dialogResult)
            {
                PatientHandler patientHandler = null;
                int patientActorID = 0;
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                if (patientActorID == _opusGlb.ActiveCustomer.ActorID)
                    patientHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                else
                    patientHandler = new PatientHandler(patientActorID, false);

                dsToValidate = _opusGlb.DentalWebService.TandenSubmitAndSaveClaimRequest_V7(_opusGlb.ActiveBusiness.ActorID,
                    organizationNumber,
                    0,
                    dsToValidate,
                    patientHandler.Data.CountryCode,
                    patientHandler.Data.DisplayedPersonalNo,
                    patientHandler.Data.EUCertificateNo,
                    patientHandler.Data.PassportNo);
            }
            else
            {
                UserMessage.ShowWarning("\n\n\n\n\n\nObservera att begäran nu är sparad men är INTE skickad till FK!\n\n\n\n\n\n\n\n\n\n");
            }

            return dialogResult;
        }



        /// <summary>
        /// This method if for respond processing of all types for each modified subscription.
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessDentalCareContractResponses_V7(int businessID, string clinicID)
        {
            // Pass-through to the V7 processing of contract responses.
            return _opusGlb.DentalWebService.ProcessDentalCareContractResponses_V7(businessID, clinicID);
        }

        /// <summary>
        /// This method get a specefic SeFKResponseMessage by SeFKResponseMessageID
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns></returns>
        public DataSet GetSeFKResponseMessageByID_V7(int SeFKResponseMessageID)
        {
            // Read-only lookup by ID through the V7 service call.
            return _opusGlb.DentalWebService.GetSeFKResponseMessageByID_V7(SeFKResponseMessageID);
        }

        /// <summary>
        /// This method asks the TandVR if it can receive a request, with schema version, from the customer's
        /// clinic/department and dentist.
        /// </summary>
        /// <param name="organizationNo"></param>
        /// <param name="clinicID"></param>
        /// <param name="dentistID"></param>
        /// <returns></returns>
        public Guid TandenTestRoundTrip_V7(string organizationNo, string clinicID, string dentistID)
        {
            // As in V6, the call is made only for a business with a positive ActorID; otherwise
            // Guid.Empty is returned.
            if (_opusGlb.ActiveBusiness.ActorID > 0)
            {
                return _opusGlb.DentalWebService.TandenTestRoundTrip_V7(_opusGlb.ActiveBusiness.ActorID, organizationNo, clinicID, dentistID);
            }

            return Guid.Empty;
        }

        /// <summary>
        /// This method checks the XML against the XSD schema and then submits the claim and saves it to the local database.
        /// </summary>
        /// <returns></returns>
        public DataSet TandenSubmitAndSaveClaimRequests_V7(string organizationNumber, ref DataSet dsToValidate, string tableName, 
            string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // Confirmation is asked once for the whole list, and Yes sends every claim through
            // SubmitAndSaveClaimRequests_V7. Any other answer returns null without the warning the
            // single-claim methods show. dsToValidate is passed by ref but never reassigned here;
            // the results come back only as the returned DataSet.
            DialogResult dialogResult = UserMessage.ShowQuestion(GetTestimonalMessage());
            if (DialogResult.Yes == dialogResult)
            {
                return SubmitAndSaveClaimRequests_V7(_opusGlb.ActiveBusiness.ActorID, organizationNumber, dsToValidate, tableName, 
                    columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
            }
            return null;
        }

        /// <summary>
        /// This method if for respond processing of all types for requestID and patientID.
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID, Guid requestID)
        {
            // Processes V7 responses belonging to requestID for the business and clinic.
            return _opusGlb.DentalWebService.ProcessClaimResponses_V7(businessID, clinicID, requestID);
        }

        /// <summary>
        /// This method if for respond processing of all types for all patients.
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID)
        {
            // Processes V7 responses of all patients for the business and clinic.
            return _opusGlb.DentalWebService.ProcessClaimResponses_V7(businessID, clinicID);
        }

        internal void SubmitStatisticalVisits_V6(DataView dataView)
        {
            DataSet ds;
            // An empty view returns before the status form is created.
            if (dataView.Count < 1)
                return;

            // The status form stays open while the rows are sent. It is closed on success, and on
            // an exception before that exception is rethrown.
            frmSynchronousStatusInfo thold = new frmSynchronousStatusInfo(1);
            thold.Show();

            try
            {
                foreach (DataRowView drv in dataView)
                {
                    // Each view row's SeStatisticalVisitID is parsed from text and its data
                    // fetched. The visit is sent, together with the view row, only when the first
                    // table of the fetched DataSet has rows.
                    ds = GetStatisticalVisitsToSubmit_V6(int.Parse(drv["SeStatisticalVisitID"].ToString()));
                    if (ds.Tables[0].Rows.Count > 0)
                        _opusGlb.DentalWebService.TandenStatisticalVisitRequest_V6(drv, ds);
                }

                thold.Close();
            }
            catch (Exception ex)
            {
                thold.Close();
                throw (ex);
            }
        }

        /// <summary>
        /// This method checks the XML against the XSD schema and then validates the claim.
        /// </summary>
        /// <returns></returns>
        public object ValidateRequest_V7(DataSet dsClaim, int noOfATBUsage, decimal ATBAmount, decimal STBAmount, int STBCause, bool setTeeth, int teethCount, int untreatedTeehCount,
            bool resetHighCost, bool setPlannedTreatmentDate, DateTime plannedTreatmentDate, FKClaimMode claimMode, System.Windows.Forms.Form parent, bool showValidatedOkMsg)
        {
            // validateResponse stays null when the claim table has no rows. In that case the
            // status form is never shown and null is returned.
            ValidateClaimResponse5Type validateResponse = null;
            frmSynchronousStatusInfo frmResponse =new frmSynchronousStatusInfo(1);

            try
            {
                // The provider ID is the employee's personal number without hyphens, so "123-456"
                // becomes "123456". If the employee has a country code other than "SE", the
                // employee's OrgNo is used instead; an empty country code keeps the personal
                // number.
                string currentClinicId = _opusGlb.ActiveBusiness.ClinicNo;
                string personalId = _opusGlb.ActiveEmployee.DisplayedPersonalNo.Replace("-", "");

                if (_opusGlb.ActiveEmployee.CountryCode != "" && _opusGlb.ActiveEmployee.CountryCode != "SE")
                    personalId = _opusGlb.ActiveEmployee.OrgNo;


                if (dsClaim.Tables["SeClaimMessage"].Rows.Count > 0)
                {
                    // DoEvents lets the status form paint before the blocking validation call.
                    frmResponse.Show();
                    System.Windows.Forms.Application.DoEvents();

                    // Only the first claim row is filled in. ATB fields are always overwritten,
                    // teeth counts only when setTeeth is true, and STB fields only when STBCause
                    // is above zero, so an STBCause of 0 leaves any STB values already on the row
                    // in place.
                    DataRow drClaim = dsClaim.Tables["SeClaimMessage"].Rows[0];
                    drClaim["ClinicID"] = currentClinicId;
                    drClaim["ProviderSocialInsuranceNo"] = personalId;
                    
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

                    // The high-cost reset flag is written every time, so a false argument clears a
                    // flag set earlier on this row.
                    drClaim["HighCostResetFlag"] = resetHighCost;

                    if (dsClaim.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                    {
                        foreach (DataRow dr in dsClaim.Tables["SEClaimMessageTreatments"].Rows)
                        {
                            // Here we want to prepair the existing rows for saving.
                            if (Functions.NotDBNullInt(dr["SEClaimMessageTreatmentsID"]) <= 0)
                            {
                                // Treatment rows whose ID is zero or less are marked as Added.
                                // AcceptChanges first sets the row to Unchanged, because SetAdded
                                // only works on an Unchanged row. Rows with a positive ID keep
                                // their current state.
                                dr.AcceptChanges();
                                dr.SetAdded();
                            }

                            // When setPlannedTreatmentDate is true, every treatment row gets the
                            // same planned date. Setting a value after SetAdded leaves those rows
                            // Added.
                            if (setPlannedTreatmentDate)
                                dr["PlannedTreatmentDate"] = plannedTreatmentDate;
                        }
                    }

                    string organizationNumber = _opusGlb.ActiveBusiness.OrgNo;
                    // Validation goes through TandenValidateClaimRequest_V7 below, which returns
                    // null when no patient is selected. That null is passed on by the check that
                    // follows.
                    validateResponse = TandenValidateClaimRequest_V7(organizationNumber,
                                                                       ref dsClaim,
                                                                       claimMode);

                    // The form is closed before any result message, so the message box does not
                    // appear behind it.
                    frmResponse.Close();

                    if (validateResponse == null)
                        return null;

                    // A single item with status D makes the whole validation count as not
                    // approved. A null itemresult counts as approved.
                    bool validationApproved = true;
                    if (validateResponse.itemresult != null)
                    {
                        for (int i = 0; i < validateResponse.itemresult.Length; i++)
                        {
                            if (validateResponse.itemresult[i].status == ValidateClaimItemStatusType.D)
                                validationApproved = false;
                        }
                    }

                    // The approval message is shown only when showValidatedOkMsg is true, while a
                    // failed validation is always reported. The & evaluates both operands, with
                    // the same result as && for these bools.
                    if (validationApproved & showValidatedOkMsg)
                        UserMessage.ShowInformation(parent, "Valideringen är godkänd enligt Försäkringskassans valideringsmotor.\nValideringen hanterar ej undantag i regelverket och vid en efterhandskontroll kan Försäkringskassans beslut revideras.");
                    else if (!validationApproved)
                        UserMessage.ShowInformation(parent, "Valideringen är färdig. Resultatet blev ej godkänt av FK.");
                }
                // Returned as object. When claim rows existed and validation ran, it is the
                // service's ValidateClaimResponse5Type.
                return validateResponse;
            }
            catch (OpusException ex)
            {
                // An OpusException is rethrown after the form is closed. Other exceptions pass
                // through the finally block, which closes the form as well.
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
            // Without a selected patient, no validation is sent and null is returned.
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                PatientHandler ptHandler = null;
                int patientActorID = 0;
                // Same single-row rule as the submit methods: patientActorID stays 0 unless the
                // claim table has exactly one row. The active customer's handler is reused when
                // the IDs match; otherwise a new handler is built.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                if (patientActorID == _opusGlb.ActiveCustomer.ActorID)
                    ptHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;
                else
                    ptHandler = new PatientHandler(patientActorID, false);

                // dsToValidate is passed by ref, so the caller's DataSet, including
                // ValidateRequest_V7's local, may be replaced by the service.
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

        public Guid TandenPreAssessmentClaimRequest_V7(string organizationNumber, ref DataSet dsToValidate)
        {
            if (_opusGlb.CheckIfCustomerIsSelected(ActorType.Patient))
            {
                // Unlike validation, pre-assessment uses only the active customer's handler. The
                // claim's patient must equal that handler's ActorID, otherwise Guid.Empty is
                // returned without a request.
                PatientHandler ptHandler = (PatientHandler)_opusGlb.ActiveCustomerHandler;

                int patientActorID = 0;
                // With more or fewer than one claim row, patientActorID stays 0, so the check
                // below fails unless the active handler's ActorID is also 0.
                if (dsToValidate.Tables["SeClaimMessage"].Rows.Count == 1)
                    patientActorID = (int)dsToValidate.Tables["SeClaimMessage"].Rows[0]["PatientActor_ID"];

                if (patientActorID != ptHandler.Data.ActorID)
                    return Guid.Empty;

                // The request Guid comes from the service. A Guid.Empty from this method means no
                // request was made here.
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
    }
}
