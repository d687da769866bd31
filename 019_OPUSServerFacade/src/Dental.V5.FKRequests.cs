// Försäkringskassan "Tanden" members of Dental.
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using System.Linq;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental.TandenV5;
using System.Diagnostics;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        /// <summary>
        /// Updates SeClaimMessage, SePreAssessmentSTB, SeClaimTreatment and SePreAssessmentSTBTreatment
        /// Insert: SeSubmitClaimRequest
        /// </summary>
        /// <param name="resetTreatments">Only used for editing funcionality</param>
        public void UpdateSeClaimMessage_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments) {
            // A fresh TandenFacade is built for this one call, and this object's LoginInfo is
            // copied onto it before the call so the facade runs with the same login. The
            // connection and transaction are passed by ref, so if the facade assigns a different
            // SqlConnection or SqlTransaction to either parameter, the caller's variables hold
            // that object after return. Nothing here commits, rolls back or closes them, and with
            // no try/catch any exception from the facade reaches the caller, who must still settle
            // the transaction.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.UpdateSeClaimMessage_V6(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// The ID list is handed over as given. Nothing here checks it for null, empty or duplicate
        /// entries, so the facade's handling of such lists decides the outcome. The connection and
        /// transaction are shared with the caller by ref, as in the method above.
        /// </summary>
        public void UpdateSeContractMessageTreated_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate) {
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.UpdateSeContractMessageTreated_V6(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        public void UpdateSeClaimMessageTreated_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            // This follows the same shape as the method above, but the rows come in a DataSet
            // rather than an ID list. A DataSet is a reference type, so any change the facade
            // makes to updatedDataSet is visible to the caller after return.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.UpdateSeClaimMessageTreated_V6(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        public void UpdateSeClaimMessageActive_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active) {
            // A single message ID and the wanted flag value are forwarded. Both true and false go
            // through this same call, so one method sets the flag either way.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.UpdateSeClaimMessageActive_V6(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Updates seFKPatient.Active to 1 and seStatus to AC
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V6(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost) {
            // Unlike the methods above, no connection or transaction is passed in. This call
            // therefore does not join any transaction the caller may hold. Both record message
            // arguments are forwarded in the order received.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.UpdateSeFkPatientActorRecordMessage_V6(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        public void UpdateAfterChangedEndDateOfDentalCareContract_V5(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            // No check is made here on endDate. Any DateTime value, whether in the past or a
            // default value, reaches the facade exactly as given, together with the actor and
            // contract IDs.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.UpdateAfterChangedEndDateOfDentalCareContract_V5(actorID, seDentalCareContractId, endDate);
        }

        /// <summary>
        /// Sends a reverseSelectionWork to MHA, and saves result to database. 
        /// </summary>
        /// <param name="strUserSSN">User SSN</param>
        /// <param name="businessID">Company n. Salt BusinessID</param>
        /// <param name="organizationNumber">Org n. (for clinicID)</param>
        /// <param name="dsToReverse">Data with Info</param>
        public DataSet TandenReverseAndSaveClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, DataSet dsToReverse
            , ref System.Data.SqlClient.SqlConnection sqlCon, ref System.Data.SqlClient.SqlTransaction trans)
        {
            // The facade's DataSet is returned without change. Because the connection and
            // transaction travel by ref, any replacement the facade assigns is seen by the caller,
            // and commit or rollback stays outside this method.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.TandenReverseAndSaveClaimRequest_V5(strUserSSN, businessID, organizationNumber, dsToReverse,
                                                              ref sqlCon, ref trans);
        }

        public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V5(int businessID)
        {
            // No certificate is cached here. Each call builds a new facade and asks it again, and
            // the resulting X509Certificate2 is returned as is.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.GetTandenCertificate_V5(businessID);
        }

        public void CreateStatisticalVisitTreatment_V5(int patientID, int record_ID, string diagnosisCode,
            string treatmentCode, string tooth, string position)
        {

            // All six values are passed in the order received. The method returns nothing, so a
            // caller learns of a failure only through an exception propagating from the facade.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.CreateStatisticalVisitTreatment_V5(patientID, record_ID, diagnosisCode,
                                                treatmentCode, tooth, position);

        }

        public int CreateStatisticalVisit_V5(int patinetID, int rid, string clinicID, int teethCount,
            int untreatedTeethCount, string cause)
        {

            // The int from the facade is returned directly and nothing here checks or interprets
            // it. The first two arguments, patinetID and rid, are forwarded under those names
            // unchanged.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.CreateStatisticalVisit_V5(patinetID, rid, clinicID, teethCount,
                untreatedTeethCount, cause);

        }


        public int CountUnsubmittedDentalContractMsg_V5(int patientID)
        {
            // The facade instance is local and discarded after the call. No count or other state
            // survives between calls through this class.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.CountUnsubmittedDentalContractMsg_V5(patientID);
        }

        public DataSet GetClaimMessageByRequestID_V5(Guid requestID, bool includeTreatments)
        {
            // includeTreatments is forwarded unchanged. Whether treatment rows are added to the
            // returned DataSet is decided inside the facade.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.GetClaimMessageByRequestID_V5(requestID, includeTreatments);
        }

        public int CountInvoiceByRequestID_V5(Guid requestID)
        {
            // The count comes straight from the facade. A zero or any other value is not treated
            // specially here.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.CountInvoiceByRequestID_V5(requestID);
        }

        public void CorrectClaimAmountResult_V5(Guid requestID, int patientActorID, decimal amount)
        {
            // amount is forwarded as a decimal with no rounding, sign check or currency handling
            // at this layer.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            tFac.CorrectClaimAmountResult_V5(requestID, patientActorID, amount);
        }

        /// <summary>
        /// Get the current Dental Care Contract for the patient and <paramref name="type"/>.
        /// </summary>
        /// <param name="patientID">Patient PK</param>
        /// <param name="type">Contract... medical or financial.</param>
        /// <returns>DS eith the current Dental Care Contract if any, null otherwise.</returns>
        public DataSet GetDentalCareContractByPatientID_V5(int patientID, DentalCareContractCreationType type) {
            // The facade's result is returned directly. If the facade yields null, this method
            // yields null too, so callers must test the result before reading its tables.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetDentalCareContractByPatientID_V5(patientID, type);
        }

        public DataSet GetSePreDefDentalContractByBusinessID_V5(int businessID)
        {
            // businessID is the single filter passed on, and the facade's DataSet comes back
            // untouched.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.GetSePreDefDentalContractByBusinessID_V5(businessID);
        }

        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V5(int seDentalCareContractId, Guid messageGuid)
        {
            // Both keys, the contract ID and the message Guid, are passed together. Neither is
            // checked here for a default value.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.GetSeDentalCareContractByIdAndMessageRequestId_V5(seDentalCareContractId, messageGuid);
        }

        public DataSet GetSeDentalCareContractByID_V5(int ID)
        {
            // The integer key is forwarded as is; a lookup with a non-existent ID returns whatever
            // the facade produces for it.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSeDentalCareContractByID_V5(ID);
        }

        public DataSet GetDentalExaminationById_V5(int ExaminationID)
        {

            // ExaminationID is forwarded unchanged, and the facade's DataSet is returned without
            // any post-processing.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetDentalExaminationById_V5(ExaminationID);

        }

        public DataSet ProcessDentalCareContractResponses_V5(int businessID, string clinicID)
        {

            // The facade's DataSet for the given business and clinic is returned. clinicID stays a
            // string and is not parsed or validated here.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.ProcessDentalCareContractResponses_V5(businessID, clinicID);

        }



        public int CountPreviousClaims_V5(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {

            // In this method ClinicID is an int and PatientID a string, whereas several other
            // methods in this class take clinicID as a string. All four values, including the
            // onlyNonSubmitted switch, are forwarded unchanged.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.CountPreviousClaims_V5(ClinicID, PatientID, date, onlyNonSubmitted);

        }

        public DataSet GetNewClaimMessageByRecordID_V5(List<int> recordID) {
            // This takes the same List<int> as GetClaimMessageByRecordID_V5 below. The two differ
            // only in the facade method they reach: GetNewClaimMessageByRecordID_V5 here versus
            // GetClaimMessageByRecordID_V5 there.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetNewClaimMessageByRecordID_V5(recordID);
        }

        public DataSet GetClaimMessageByRecordID_V5(List<int> recordID)
        {

            // This is the counterpart of GetNewClaimMessageByRecordID_V5 above. The record ID list
            // is passed unchanged to a different facade method.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetClaimMessageByRecordID_V5(recordID);
        }

        public DataSet GetClaimMessageByID_V5(int id)
        {

            // A single integer message ID is forwarded, and the DataSet is returned as the facade
            // builds it.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetClaimMessageByID_V5(id);
        }

        public DataSet GetPaymentSpecificationByMessageID_V5(int messageID)
        {
            // This method shares one facade method, GetPaymentSpecificationByID_V5, with
            // GetPaymentSpecificationByRequestID_V5 further down. Here the message ID is supplied
            // and Guid.Empty fills the request-ID slot. The other method supplies the request ID
            // and passes -1 for the message ID.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.GetPaymentSpecificationByID_V5(Guid.Empty, messageID);
        }

        public DataSet GetDentalConractInfoByID_V5(int fkActorID, List<string> ID)
        {
            // ID is a List<string>, not integers. Both fkActorID and the list reach the facade
            // unchanged.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetDentalConractInfoByID_V5(fkActorID, ID);
        }

        public DataSet GetClaimInvoiceInfoByID_V5(int fkActorID, List<string> claims)
        {
            // The claims list of strings and fkActorID are forwarded as given, with no check for
            // empty or null lists.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetClaimInvoiceInfoByID_V5(fkActorID, claims);
        }

        public int GetFaktIDByFKResponseMessageID_V5(int SeFKResponseMessageID)
        {

            // The int returned by the facade is passed straight back. Nothing here checks whether
            // a matching row existed.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetFaktIDByFKResponseMessageID_V5(SeFKResponseMessageID);

        }

        public DataSet GetPaymentSpecificationByRequestID_V5(Guid requestID)
        {
            // This is the request-ID counterpart of GetPaymentSpecificationByMessageID_V5. Here
            // requestID is supplied and -1 goes in the message-ID slot of the same facade method.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.GetPaymentSpecificationByID_V5(requestID, -1);
        }

        public DataSet GetSubscriptionInfoByClinicID_V5(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            // includeInactiveContracts is optional and defaults to false. A caller passing three
            // arguments therefore sends false explicitly to the facade.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSubscriptionInfoByClinicID_V5(clinicID, fkActorID, includeTreated, includeInactiveContracts);
        }

        public DataSet GetClaimMessageInfoByClinicID_V5(string clinicID, int fkActorID, bool includeTreated)
        {
            // This matches GetSubscriptionInfoByClinicID_V5 in shape but has no switch for
            // inactive contracts. Its three arguments are forwarded unchanged.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetClaimMessageInfoByClinicID_V5(clinicID, fkActorID, includeTreated);
        }

        [Obsolete("Should be removed. Use GetClaimMessageInfoByClinicID() instead")]
        public DataSet GetClaimMessageByClinicID_V5(string clinicID)
        {

            // The Obsolete attribute only makes callers get a compiler warning. The call still
            // works and forwards clinicID alone.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetClaimMessageByClinicID_V5(clinicID);

        }

        public DataSet GetSeFKPatientByActors_V5(DataSet ds, string PatientTableName, string patientPK)
        {
            // ds is passed by reference, so any change the facade makes to it shows in the
            // caller's DataSet. The table name and key column name are forwarded as strings,
            // unchecked.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSeFKPatientByActors_V5(ds, PatientTableName, patientPK);
        }

        public DataSet GetSeFKATBByActorID_V5(int actorID)
        {
            // This is one of three lookups keyed on an actor ID; it reaches the facade's ATB
            // query.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSeFKATBByActorID_V5(actorID);
        }

        public DataSet GetSeDentalCareContractByActorID_V5(int actorID)
        {
            // This is the second actor-ID lookup; it reaches the facade's dental care contract
            // query with the same key.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSeDentalCareContractByActorID_V5(actorID);
        }

        public DataSet GetSeFKPatientByActorID_V5(int actorID)
        {

            // This is the third actor-ID lookup; it reaches the facade's patient query with the
            // same key.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSeFKPatientByActorID_V5(actorID);
        }

        public DataSet GetSeFKResponseMessageByID_V5(int messageID)
        {

            // The response message ID is forwarded, and the facade's DataSet is returned
            // unchanged.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSeFKResponseMessageByID_V5(messageID);
        }

        public DataSet UpdateSePreDefDentalContract_V5(DataSet updatedDataSet)
        {
            // The updated DataSet goes in, and the DataSet the facade returns comes back. The
            // caller should use the returned one rather than assume its input was updated in
            // place.
            TandenFacade tFac = new TandenFacade();
            tFac.LoginInfo = LoginInfo;
            return tFac.UpdateSePreDefDentalContract_V5(updatedDataSet);
        }

        public bool ResetSeClaimMessageTreated_V5(int seFKResponseID, int faktID)
        {
            // The bool from the facade is returned unchanged. Both IDs are forwarded in the order
            // received.
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.ResetSeClaimMessageTreated_V5(seFKResponseID, faktID);
        }

        public DataSet TandenGetPaymentSpecificationResponse_V5(int businessID)
        {
            // The public name carries a Tanden prefix that the facade method lacks. This one calls
            // GetPaymentSpecificationResponse_V5 with the business ID.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetPaymentSpecificationResponse_V5(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V5(int businessID)
        {
            // Note the name change: this calls GetSubscriptionDentalCareNotificationResponse_V5,
            // not a method named after this one.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSubscriptionDentalCareNotificationResponse_V5(businessID);
        }

        public DataSet TandenGetErrorResponse_V5(int businessID)
        {
            // This is one of several per-type response getters that take only a business ID and
            // differ only in which facade Get...Response_V5 method they call.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetErrorResponse_V5(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V5(int businessID)
        {
            // This reaches the facade's test round-trip response getter with the business ID
            // alone.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetTestRoundTripResponse_V5(businessID);
        }

         public DataSet TandenGetPreAssessmentSTBResponse_V5(int businessID)
        {
            // This forwards the business ID to the facade's pre-assessment STB response getter.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetPreAssessmentSTBResponse_V5(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V5(int businessID)
        {
            // This forwards the business ID to the facade's pre-assessment claim response getter.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetPreAssessmentClaimResponse_V5(businessID);
        }

        public DataSet TandenGetSubmitClaimResponse_V5(int businessID)
        {
            // This forwards the business ID to the facade's submit-claim response getter.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.GetSubmitClaimResponse_V5(businessID);
        }






        public Guid TandenTestRoundTrip_V5(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
        {
            // The Guid produced by the facade is returned directly. All five identifying strings
            // are forwarded unchecked.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.TandenTestRoundTrip_V5(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
        }

        public DataSet TandenSubmitAndSaveClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, int currentRow, DataSet dsToValidate,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // currentRow is an int index forwarded with the DataSet. No bounds check against the
            // DataSet's rows happens here.
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenSubmitAndSaveClaimRequest_V5(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate,
                  country, displayedPersonalNo, euCertificate, passportNo);
        }


        public void TandenCreateSeTVR2008HighCostRecord_V5(int employeeLicenseID, int businessLicenseID, int customerID,
        int userID,
        DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount,
            int codeX)
        {

            // Ten arguments, including codeX, are forwarded in the same order. The public name's
            // Tanden prefix is dropped on the facade side, where the method is
            // CreateSeTVR2008HighCostRecord_V5.
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            tandenFacade.CreateSeTVR2008HighCostRecord_V5(employeeLicenseID, businessLicenseID,
                customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        public void TandenCreateSeTVR2008StartTreatmentRecord_V5(int employeeLicenseID, int businessLicenseID,
           int customerID, int userID,
           DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {

            // This is the start-treatment counterpart of the high-cost record method above. It
            // takes one start date instead of create and reference dates, and has no state or
            // amount.
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            tandenFacade.CreateSeTVR2008StartTreatmentRecord_V5(employeeLicenseID, businessLicenseID,
                customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        public ReceiptType FileSendAttachment_V5(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
        {
            // base64Content is a byte array forwarded without conversion. The cert parameter has
            // the same X509Certificate2 type that GetTandenCertificate_V5 returns.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.FileSendAttachment_V5(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

        public DataSet TandenSaveClaimRequest_V5(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType)
        {
            // This shorter overload passes only the DataSet and the validation response type. The
            // facade's SaveClaimRequest_V5 is called without any license, customer, record-text or
            // amount values.
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.SaveClaimRequest_V5(dsToValidate, claimResponseType);
        }

        public DataSet TandenSaveClaimRequest_V5(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType,
            int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID,
            string recordTextPatient, string recordTextTVR, int userID,
            decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = decimal.Zero)
        {
            // stbAmount is optional and defaults to decimal.Zero. A caller omitting it still sends
            // zero to the facade explicitly, and the remaining twelve arguments are forwarded in
            // order.
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.SaveClaimRequest_V5(dsToValidate, claimResponseType,
                employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                recordTextPatient, recordTextTVR, userID,
                claimAmount, atbAmount, preassessment, stbAmount);
        }

        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID)
        {

            // The two ProcessClaimResponses_V5 overloads differ by the requestID argument. This
            // one passes only business and clinic.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.ProcessClaimResponses_V5(businessID, clinicID);

        }

        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID, Guid requestID)
        {

            // This overload adds requestID and forwards it to the matching three-argument facade
            // overload.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.ProcessClaimResponses_V5(businessID, clinicID, requestID);

        }

        /// <summary>
        /// Send GetMessage2 Request to MHA and returns the number of
        /// transactions parsed.
        /// </summary>
        /// <param name="strUserSSN">User SSN</param>
        /// <param name="businessID">Company n. Salt BusinessID</param>
        /// <param name="organizationNumber">Org n. (for clinicID)</param>
        /// <returns>Number o transactions parsed.</returns>
        public int TandenGetMessage_V5(string strUserSSN, int businessID, string organizationNumber, string clinicID)
        {

            // This is the first of three overloads. It has no requestID and returns the facade's
            // int.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.TandenGetMessage_V5(strUserSSN, businessID, organizationNumber, clinicID);

        }

        /// <summary>
        /// Send GetMessage2 Request to MHA and returns the number of
        /// transactions parsed.
        /// </summary>
        /// <param name="strUserSSN">User SSN</param>
        /// <param name="businessID">Company n. Salt BusinessID</param>
        /// <param name="organizationNumber">Org n. (for clinicID)</param>
        /// <param name="requestID">RequestID</param>
        /// <returns>Number o transactions parsed.</returns>
        public int TandenGetMessage_V5(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
        {

            // This adds requestID and still returns an int from the matching facade overload.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.TandenGetMessage_V5(strUserSSN, businessID, organizationNumber, clinicID, requestID);

        }

        /// <summary>
        /// Send GetMessage2 Request to MHA and returns the response result.
        /// </summary>
        /// <param name="strUserSSN">User SSN</param>
        /// <param name="businessID">Company n. Salt BusinessID</param>
        /// <param name="organizationNumber">Org n. (for clinicID)</param>
        /// <returns>Response result.</returns>
        public FKResponseResultType TandenGetMessage_V5(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID, bool saveToDB)
        {

            // This third overload adds saveToDB. It returns the facade's FKResponseResultType
            // instead of a count, so callers can get the result with or without it being stored.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.TandenGetMessage_V5(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);

        }

        public Guid TandenTestConnectivity_V5(string strUserSSN, int businessID, string organizationNo)
        {
            // The Guid returned by the facade is passed back. Unlike TandenTestRoundTrip_V5, this
            // takes no clinic or dentist ID.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            return facade.TandenTestConnectivity_V5(strUserSSN, businessID, organizationNo);
        }

        public DataSet TandenValidateAndSaveClaimRequest_V5(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate,
                string country, string displayedPersonalNo, string euCertificate, string passportNo,
                int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID,
                string recordTextPatient, string recordTextTVR, int userID,
                decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            // All nineteen arguments, including claimMode and preassessment, are forwarded in the
            // order received. The DataSet comes back from the facade unchanged.
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenValidateAndSaveClaimRequest_V5(strUserSSN,businessID,organizationNumber, dsToValidate,
                country, displayedPersonalNo, euCertificate, passportNo,
                employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                recordTextPatient, recordTextTVR, userID,
                claimAmount, claimMode, atbAmount, preassessment);
        }

		[Obsolete ("Not used. Will be Removed.")]
        /// <summary>
        ///Checks PatientActors 
        ///* If they doesn't have a seFkPatientID will a check be done in DentalBonusMHA. 
        ///* If they have a seFkPatientID are a check done if the check date has expired
        ///tell means the check dates setting in AppSettings.
        /// </summary>
        /// <param name="actors">Patient actors</param>
        /// <param name="businessID">Company n. Salt BusinessID</param>
        /// <param name="userSSN">User SSN</param>
        /// <param name="orgNo">Org n (for clinicID)</param>
        /// <param name="alwaysCheck">Check regardless of the check date</param>
        public virtual void TandenCheckPatients_V5(List<int> actors, int businessID, string userSSN, string orgNo, bool alwaysCheck)
        {
            // The public name's Tanden prefix is dropped; this calls the facade's
            // CheckPatients_V5. The method is virtual, so a derived class can replace this
            // delegation.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.CheckPatients_V5(actors, businessID, userSSN, orgNo, alwaysCheck);
        }

        public void TandenStatisticalVisitRequest_V5(string strUserSSN, int businessID, string organizationNo,
          string clinicID, string country, string displayedPersonalNo,
          string euCertificate, string passportNo, DataRowView row,
          DataSet dataset)
        {

            // row is a DataRowView and dataset a DataSet, both passed by reference to the facade.
            // Any change the facade makes to them is visible to the caller, and nothing is
            // returned.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = LoginInfo;
            facade.TandenStatisticalVisitRequest_V5(strUserSSN, businessID, organizationNo, clinicID,
                                            country, displayedPersonalNo, euCertificate, passportNo, row,
                                            dataset);

        }
    }
}
