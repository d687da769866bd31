/*
 * Exposes the server's dental operations as thin pass-through methods on the DentalWebService
 * partial class, each handing its arguments to a Dental facade object and returning that object's
 * result unchanged. Every method with a body builds a new Dental for the call and copies the
 * inherited LoginInfo onto it before forwarding, so no facade state carries over from one call to
 * the next. Several methods also read the active user's personal identity number from the shared
 * _opusGlb object, and pass it on as an extra leading argument. Methods that take a SqlConnection
 * and SqlTransaction by ref neither open, commit nor close them here, so the caller keeps
 * ownership of the transaction.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.Server.Facade;
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.WebService
{
    /// <summary>
    /// DentalWebService
    /// </summary>
    public partial class DentalWebService : BaseServer
    {

        /// <summary>
        /// Forwards a start-treatment record for the given employee licence, business licence,
        /// customer and user. The date, text and codeX reach the facade in the same order. Nothing
        /// is returned, so the caller learns of a failure only through an exception thrown by the
        /// facade.
        /// </summary>
        public void TandenCreateSeTVR2008StartTreatmentRecord_V7(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            // A new facade per call keeps this call free of any login or state set by an earlier
            // call on another instance.
            Dental dental = new Dental();
            // The login reaches the facade only through this property, so the assignment must stay
            // ahead of the forwarded call.
            dental.LoginInfo = LoginInfo;

            dental.TandenCreateSeTVR2008StartTreatmentRecord_V7(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// Forwards a high-cost record that carries both a creation date and a reference date, plus
        /// a state string and a decimal amount. All of them are passed through without checks or
        /// rounding, so the caller must validate them.
        /// </summary>
        public void TandenCreateSeTVR2008HighCostRecord_V7(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount,  int codeX)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.TandenCreateSeTVR2008HighCostRecord_V7(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        /// <summary>
        /// Returns the facade's DataSet for one claim message as seen by the given actor. An empty
        /// or null result is passed back exactly as the facade builds it.
        /// </summary>
        public DataSet GetClaimInfoByID_V7(int SeClaimMessageID, int fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimInfoByID_V7(SeClaimMessageID, fkActorID);
        }

        /// <summary>
        /// DateTime is a value type, so this never returns null. Whatever the facade yields when
        /// the claim message has no treatments reaches the caller unchanged.
        /// </summary>
        public DateTime GetLastTreatmentDate_V7(int SeClaimMessageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetLastTreatmentDate_V7(SeClaimMessageID);
        }

        public void TandenStatisticalVisitRequest_V7(DataRowView row, DataSet dataset)
        {
        }

        /// <summary>
        /// Statistical visits are looked up here by a clinic ID string, while the submit lookup
        /// below uses an integer visit ID.
        /// </summary>
        public DataSet GetStatisticalVisits_V7(string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisits_V7(clinicID);
        }

        public DataSet GetStatisticalVisitsToSubmit_V7(int seStatisticalVisit_ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisitsToSubmit_V7(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Takes no arguments, so which submitted visits get marked is decided entirely inside the
        /// facade and by the login copied onto it.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted_V7()
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.SetSubmittedStatisticalVisitAsDeleted_V7();
        }

        /// <summary>
        /// Removes the statistical-visit treatment rows tied to one record ID. This pairs with
        /// CreateStatisticalVisitTreatment_V7, which adds rows under the same kind of record ID.
        /// </summary>
        public void DeleteStatisticalVisitTreatmentByRecordID_V7(int recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.DeleteStatisticalVisitTreatmentByRecordID_V7(recordID);
        }

        /// <summary>
        /// Hands back the facade's X509Certificate2 object for the business directly. Any disposal
        /// or key handling is left to the caller.
        /// </summary>
        public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetTandenCertificate_V7(businessID);
        }
        
        /// <summary>
        /// Takes a string contract ID together with an actor ID and returns the facade's DataSet.
        /// </summary>
        public DataSet GetFK32005ByClaimID_V7(string contractID, int fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetFK32005ByClaimID_V7(contractID, fkActorID);
        }

        /// <summary>
        /// All IDs arrive as one string. How that string is split and matched is left to the
        /// facade, so callers must use the format the facade expects.
        /// </summary>
        public bool CheckHasBeenPreAssessment_V7(string ids)
        {
            Dental dental = new Dental();

            dental.LoginInfo = LoginInfo;

            return dental.CheckHasBeenPreAssessment_V7(ids);
        }

        /// <summary>
        /// Forwards all twelve attachment arguments in their declared order. The byte array is
        /// passed as given, with no encoding or size check here. The certificate is of the same
        /// type that GetTandenCertificate_V7 returns, and the endflag, transaction ID and request
        /// GUID go to the facade unchanged.
        /// </summary>
        public ReceiptType FileSendAttachment_V7(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.FileSendAttachment_V7(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

        /// <summary>
        /// Short overload that passes only the dataset and the validation response. The longer
        /// overload below also supplies licence, customer, record-text and amount values, and C#
        /// picks between them by argument count.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V7(DataSet dsToValidate, ValidateClaimResponse5Type claimResponseType)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenSaveClaimRequest_V7(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Full save overload. Its fourteen arguments, including the preassessment flag and the
        /// atb, stb and ste amounts, are forwarded in exactly their declared order.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V7(DataSet dsToValidate, ValidateClaimResponse5Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount, decimal steAmount)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenSaveClaimRequest_V7(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount, steAmount);
        }

        /// <summary>
        /// The whole list of journal IDs goes to the facade in one call. The bool result is
        /// returned without interpretation.
        /// </summary>
        public bool SetPatient100ByJournalID_V8(List<int> ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.SetPatient100ByJournalID_V8(ID);
        }

        /// <summary>
        /// Deletes one contract message by ID and returns the facade's success flag. The triple s
        /// in the method name matches the facade method it calls.
        /// </summary>
        public bool DeleteDentalContractMesssageByID_V8(int SeDentalCareContractMessageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.DeleteDentalContractMesssageByID_V8(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Deletes one payment specification, identified by its response-message ID, and returns
        /// the facade's flag.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V8(int SeFkResponseMessageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.DeletePaymentSpecificationByID_V8(SeFkResponseMessageID);
        }

        /// <summary>
        /// Both the connection and the transaction are passed by ref, so if the facade replaces
        /// either one, the caller sees the replacement. The Int16 correction type and the patient
        /// and FK IDs are forwarded unchanged.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, Int16 correctionType, bool setTreated)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeClaimMessageCorrection_V8(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// Although this wrapper's name starts in lower case, it forwards to the facade's
        /// UpdateSeDentalCareContractMessage_V8 using the caller's connection and transaction.
        /// </summary>
        public void updateSeDentalCareContractMessage_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeDentalCareContractMessage_V8(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Forwards the updated dataset together with the resetTreatments flag. The facade decides
        /// what the flag does, inside the caller's transaction.
        /// </summary>
        public void updateSeClaimMessage_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            
            dental.UpdateSeClaimMessage_V8(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Marks the contract messages listed by ID as treated, inside the caller's transaction.
        /// </summary>
        public void UpdateSeContractMessageTreated_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeContractMessageTreated_V8(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Unlike the contract variant above, this one takes a whole DataSet rather than a list of
        /// IDs to mark claim messages as treated.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeClaimMessageTreated_V8(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Switches one claim message's active flag within the caller's transaction.
        /// </summary>
        public void UpdateSeClaimMessageActive_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            dental.UpdateSeClaimMessageActive_V8(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Hands the patient ID and two record-message objects, one for start of treatment and one
        /// for high cost, to the facade.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V8(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;
            
            dental.UpdateSeFkPatientActorRecordMessage_V8(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The identity number is inserted as the first facade argument, ahead of the business and
        /// organisation values. The connection and transaction stay with the caller through ref.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V7(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            // The number is read from _opusGlb at call time, so it reflects whichever user is
            // active when the method runs.
            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenReverseAndSaveClaimRequest_V7(personIdentityNumber, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }

        /// <summary>
        /// Adds one treatment row, given as diagnosis, treatment code, tooth and position, under a
        /// record ID for a patient.
        /// </summary>
        public void CreateStatisticalVisitTreatment_V7(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.CreateStatisticalVisitTreatment_V7(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
        }

        /// <summary>
        /// Returns the integer the facade produces when it creates the visit, based on the teeth
        /// count, the untreated teeth count and the cause text.
        /// </summary>
        public int CreateStatisticalVisit_V7(int patientID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CreateStatisticalVisit_V7(patientID, rid, clinicID, teethCount, untreatedTeethCount, cause);
        }

        /// <summary>
        /// Returns the facade's count of contract messages for this patient that have not been
        /// submitted yet.
        /// </summary>
        public int CountUnsubmittedDentalContractMsg_V7(int PatientID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CountUnsubmittedDentalContractMsg_V7(PatientID);
        }

        /// <summary>
        /// When includeTreatments is false, the facade receives false and decides how much
        /// treatment data to leave out.
        /// </summary>
        public DataSet GetClaimMessageByRequestID_V7(Guid requestID, bool includeTreatments)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageByRequestID_V7(requestID, includeTreatments);
        }

        /// <summary>
        /// Counts invoices by request GUID. Together with GetClaimMessageByRequestID_V7 above, this
        /// lets callers look up by the same GUID.
        /// </summary>
        public int CountInvoiceByRequestID_V7(Guid requestID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CountInvoiceByRequestID_V7(requestID);
        }

        /// <summary>
        /// Sends a corrected amount for one patient actor under a request GUID. The decimal is
        /// passed as is.
        /// </summary>
        public void CorrectClaimAmountResult_V7(Guid requestID, int patientActorID, decimal amount)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.CorrectClaimAmountResult_V7(requestID, patientActorID, amount);
        }

        /// <summary>
        /// Loads the predefined contracts for one business ID. UpdateSePreDefDentalContract_V7
        /// below writes changed rows back.
        /// </summary>
        public DataSet GetSePreDefDentalContractByBusinessID_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSePreDefDentalContractByBusinessID_V7(businessID);
        }

        /// <summary>
        /// Looks up one contract by ID and message GUID together, so both values must match what
        /// the facade holds.
        /// </summary>
        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V7(int seDentalCareContractId, Guid messageGuid)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeDentalCareContractByIdAndMessageRequestId_V7(seDentalCareContractId, messageGuid);
        }

        public DataSet GetSeDentalCareContractByID_V7(int ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeDentalCareContractByID_V7(ID);
        }

        public DataSet GetDentalExaminationById_V7(int ExaminationID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetDentalExaminationById_V7(ExaminationID);
        }

        /// <summary>
        /// Returns the facade's DataSet after it handles contract responses for a business and
        /// clinic.
        /// </summary>
        public DataSet ProcessDentalCareContractResponses_V7(int businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.ProcessDentalCareContractResponses_V7(businessID, clinicID);
        }



        /// <summary>
        /// The clinic ID is an int here while other methods take it as a string. The patient ID is
        /// a string, and onlyNonSubmitted is passed straight through.
        /// </summary>
        public int CountPreviousClaims_V7(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CountPreviousClaims_V7(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// <summary>
        /// The whole recordID list is forwarded to the facade's "new claim" lookup in one call.
        /// </summary>
        public DataSet GetNewClaimMessageByRecordID_V7(List<int> recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetNewClaimMessageByRecordID_V7(recordID);
        }

        /// <summary>
        /// Same list-based lookup as above, but it calls the facade's general claim-message query
        /// instead of the "new" one.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V7(List<int> recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageByRecordID_V7(recordID);
        }

        public DataSet GetClaimMessageByID_V7(int id)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageByID_V7(id);
        }

        public DataSet GetPaymentSpecificationByMessageID_V7(int messageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetPaymentSpecificationByMessageID_V7(messageID);
        }

        /// <summary>
        /// Passes the actor ID and the list of string IDs to the facade method, keeping the
        /// spelling of its name.
        /// </summary>
        public DataSet GetDentalConractInfoByID_V7(int fkActorID, List<string> ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetDentalConractInfoByID_V7(fkActorID, ID);
        }

        public DataSet GetClaimInvoiceInfoByID_V7(int fkActorID, List<string> claims)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimInvoiceInfoByID_V7(fkActorID, claims);
        }

        /// <summary>
        /// Maps a response-message ID to the integer the facade returns.
        /// ResetSeClaimMessageTreated_V7 below takes that kind of value as its faktID.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V7(int SeFKResponseMessageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetFaktIDByFKResponseMessageID_V7(SeFKResponseMessageID);
        }

        public DataSet GetPaymentSpecificationByRequestID_V7(Guid requestID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetPaymentSpecificationByRequestID_V7(requestID);
        }

        /// <summary>
        /// includeInactiveContracts is optional. For example, a call with ("C1", 5, true) forwards
        /// false as the fourth argument.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V7(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSubscriptionInfoByClinicID_V7(clinicID, fkActorID, includeTreated, includeInactiveContracts);
        }

        /// <summary>
        /// This variant takes an actor and an includeTreated flag, while the one below filters by
        /// clinic ID alone.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID_V7(string clinicID, int fkActorID, bool includeTreated)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageInfoByClinicID_V7(clinicID, fkActorID, includeTreated);
        }

        public DataSet GetClaimMessageByClinicID_V7(string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageByClinicID_V7(clinicID);
        }

        /// <summary>
        /// Forwards a caller's DataSet along with the table name and primary-key column. Which rows
        /// are read from it is decided by the facade.
        /// </summary>
        public DataSet GetSeFKPatientByActors_V7(DataSet ds, string PatientTableName, string patientPK)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeFKPatientByActors_V7(ds, PatientTableName, patientPK);
        }

        public DataSet GetSeFKATBByActorID_V7(int actorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeFKATBByActorID_V7(actorID);
        }

        public DataSet GetSeDentalCareContractByActorID_V7(int actorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeDentalCareContractByActorID_V7(actorID);
        }

        public DataSet GetSeFKPatientByActorID_V7(int actorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeFKPatientByActorID_V7(actorID);
        }

        public DataSet GetSeFKResponseMessageByID_V7(int messageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeFKResponseMessageByID_V7(messageID);
        }

        /// <summary>
        /// Writes the changed predefined-contract dataset and returns the facade's DataSet, which
        /// may differ from the one passed in.
        /// </summary>
        public DataSet UpdateSePreDefDentalContract_V7(DataSet updatedDataSet)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.UpdateSePreDefDentalContract_V7(updatedDataSet);
        }

        /// <summary>
        /// Resets the treated state for one response and fakt pair, and returns the facade's bool.
        /// </summary>
        public bool ResetSeClaimMessageTreated_V7(int seFKResponseID, int faktID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.ResetSeClaimMessageTreated_V7(seFKResponseID, faktID);
        }

        /// <summary>
        /// This and the five methods that follow each fetch one type of response for a business ID
        /// and return the facade's DataSet.
        /// </summary>
        public DataSet TandenGetPaymentSpecificationResponse_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenGetPaymentSpecificationResponse_V7(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenGetSubscriptionDentalcareResponse_V7(businessID);
        }

        public DataSet TandenGetErrorResponse_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenGetErrorResponse_V7(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenGetTestRoundTripResponse_V7(businessID);
        }

        public DataSet TandenGetPreAssessmentSTBResponse_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenGetPreAssessmentSTBResponse_V7(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenGetPreAssessmentClaimResponse_V7(businessID);
        }


        /// <summary>
        /// The saveToDB overload returns an FKResponseResultType, while the two overloads below
        /// return an int. C# picks between them by argument count.
        /// </summary>
        public FKResponseResultType TandenGetMessage_V7(int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenGetMessage_V7(personIdentityNumber, businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// Virtual, so subclasses can override it. Only the actor list and the alwaysCheck flag
        /// come from the caller; the business ID, organisation number and clinic number are taken
        /// from _opusGlb.ActiveBusiness.
        /// </summary>
        public virtual void TandenCheckPatients_V7(List<int> actors, bool alwaysCheck)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;
            string organizationNo = _opusGlb.ActiveBusiness.OrgNo;
            int businessID        = _opusGlb.ActiveBusiness.ActorID;
            string clinicID       = _opusGlb.ActiveBusiness.ClinicNo;

            // The argument order here differs from the reads above: the business ID comes first,
            // then the clinic, then the identity number, then the organisation number.
            dental.TandenCheckPatients_V7(actors, businessID, clinicID, personIdentityNumber, organizationNo, alwaysCheck);
        }

        /// <summary>
        /// This overload takes a request GUID but has no saveToDB flag, and it returns the facade's
        /// int.
        /// </summary>
        public int TandenGetMessage_V7(int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenGetMessage_V7(personIdentityNumber, businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// Without a request GUID, the facade is called with only the user, business, organisation
        /// and clinic values.
        /// </summary>
        public int TandenGetMessage_V7(int businessID, string organizationNo, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenGetMessage_V7(personIdentityNumber, businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Returns a GUID from the facade after a connectivity test. TandenTestRoundTrip_V7 below
        /// also returns a GUID.
        /// </summary>
        public Guid TandenTestConnectivity_V7(int businessID, string organizationNo)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestConnectivity_V7(personIdentityNumber, businessID, organizationNo);
        }

        /// <summary>
        /// Returns the facade's GUID for a round-trip test that names a clinic and a dentist. The
        /// stored result can later be read with TandenGetTestRoundTripResponse_V7.
        /// </summary>
        public Guid TandenTestRoundTrip_V7(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestRoundTrip_V7(personIdentityNumber, businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// currentRow picks a row within dsToValidate on the facade side. The country and the
        /// identity-document strings are passed along unchanged.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V7(int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenSubmitAndSaveClaimRequest_V7(personIdentityNumber, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }


        /// <summary>
        /// Saves the contract dataset and returns the facade's DataSet result.
        /// </summary>
        public DataSet TandenSaveDentalCareContract_V7(DataSet dsToSave)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenSaveDentalCareContract_V7(dsToSave);
        }

        /// <summary>
        /// ds is passed by ref, so if the facade assigns a new DataSet, the caller's variable
        /// points to it afterwards. The GUID result comes from the facade.
        /// </summary>
        public Guid TandenUpdateSubscription_V7(int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenUpdateSubscription_V7(personIdentityNumber, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Processes claim responses for a business and clinic. The overload below limits this to
        /// one request GUID.
        /// </summary>
        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.ProcessClaimResponses_V7(businessID, clinicID);
        }

        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID, Guid requestID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.ProcessClaimResponses_V7(businessID, clinicID, requestID);
        }

        /// <summary>
        /// Fetches submit-claim responses for one business ID.
        /// </summary>
        public DataSet TandenGetSubmitClaimResponse_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenGetSubmitClaimResponse_V7(businessID);
        }

        /// <summary>
        /// The longest wrapper here. The identity number is put first, and the other eighteen
        /// arguments, including claimMode and the preassessment flag, follow in their declared
        /// order.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V7(int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenValidateAndSaveClaimRequest_V7(personIdentityNumber, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }
    }
}
