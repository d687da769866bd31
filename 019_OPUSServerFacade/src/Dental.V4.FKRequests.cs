/*
 * Adds V4 register requests and data-maintenance calls to the Dental partial class, plus a few
 * V3-named calls. The V4 requests cover patient checks, contracts, claims, pre-assessment, message
 * polling, certificate lookup, subscription updates and tests. The maintenance calls update or
 * delete claim, contract and response records and create record entries. Each method builds a new
 * OPUS.DataAccess.Dental.TandenFacade, copies LoginInfo onto it, makes one call and returns the
 * result. Where a SqlConnection and SqlTransaction are taken by ref, they pass through untouched:
 * nothing here opens, commits, rolls back or disposes them. Ownership of the transaction therefore
 * stays with the caller.
 */
using System;
using System.Collections.Generic;
using System.Data;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        /// <summary>
        /// base64Content is handed on as the same byte array, and the certificate as the same
        /// X509Certificate2 object; nothing is encoded or checked here. The string arguments from
        /// clinicId to transactionid are adjacent and unchecked by the compiler.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV3.ReceiptType FileSendAttachment_V3(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.FileSendAttachment_V3(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

        /// <summary>
        /// Same shape as ProcessClaimResponses_V3 with two arguments, but it calls the dental care
        /// contract response processing.
        /// </summary>
        public DataSet ProcessDentalCareContractResponses_V3(int businessID, string clinicID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.ProcessDentalCareContractResponses_V3(businessID, clinicID);
        }

        /// <summary>
        /// Nothing is returned, so row and dataset are the only channels back. Both are reference
        /// types, so the caller sees any changes made to them.
        /// </summary>
        public void TandenStatisticalVisitRequest_V3(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.TandenStatisticalVisitRequest_V3(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
        }

        /// <summary>
        /// The caller's connection and transaction go down by ref. The reversal is therefore given
        /// the caller's transaction, and any connection or transaction the facade assigns replaces
        /// the caller's variables.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, DataSet dsToReverse, ref System.Data.SqlClient.SqlConnection sqlCon, ref System.Data.SqlClient.SqlTransaction trans)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenReverseAndSaveClaimRequest_V3(strUserSSN, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }

        /// <summary>
        /// The certificate expiry date and info come back through the two ref strings, and the bool
        /// result is the facade's. The caller should read the strings only after the call returns.
        /// </summary>
        public bool TandenGetCertificateInfo_V4(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.GetCertificateInfo_V4(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }

        /// <summary>
        /// Virtual like the V3 batch check. It takes the same ten arguments in the same order and
        /// calls TandenCheckPatients_V4.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V4(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenCheckPatients_V4(strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// As in V3, displayedPersonalNo precedes country. These are both strings, so a swap
        /// compiles.
        /// </summary>
        public DataSet TandenCheckPatient_V4(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenCheckPatient_V4(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
        }

        public DataSet TandenRegisterPatient_V4(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            // LoginInfo here is the same member as this.LoginInfo in the other methods.
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenRegisterPatient_V4(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// The callee is spelled TandenSubmitDentalcareContract_V4 with a lower-case c. contractRow
        /// and diagnosisList are passed as the caller's own objects.
        /// </summary>
        public Guid TandenSubmitDentalCareContract_V4(DataRow contractRow, System.Collections.Generic.List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenSubmitDentalcareContract_V4(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Calls SaveDentalCareContract_V4, without the Tanden prefix, and returns the facade's
        /// DataSet.
        /// </summary>
        public DataSet TandenSaveDentalCareContract_V4(DataSet dsToSave)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.SaveDentalCareContract_V4(dsToSave);
        }

        /// <summary>
        /// The V4 counterpart of the V3 connectivity test; the Guid comes straight from the facade.
        /// </summary>
        public Guid TandenTestConnectivity_V4(string strUserSSN, int businessID, string organizationNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenTestConnectivity_V4(strUserSSN, businessID, organizationNo);
        }

        /// <summary>
        /// As with V3, the three TandenGetMessage_V4 overloads differ by argument count. This one
        /// and the next return int, and the saveToDB one returns FKResponseResultType.
        /// </summary>
        public int TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNumber, string clinicID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenGetMessage_V4(strUserSSN, businessID, organizationNumber, clinicID);
        }

        /// <summary>
        /// Adds requestID to the four-argument form.
        /// </summary>
        public int TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenGetMessage_V4(strUserSSN, businessID, organizationNumber, clinicID, requestID);
        }

        /// <summary>
        /// saveToDB is passed through unchanged and the facade's FKResponseResultType is returned
        /// as is.
        /// </summary>
        public OPUS.Main.FKResponseResultType TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID, bool saveToDB)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenGetMessage_V4(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);
        }

        public DataSet TandenGetPreAssessmentClaimResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Calls GetPreAssessmentClaimResponse_V4 with the business ID only.
            return tandenFacade.GetPreAssessmentClaimResponse_V4(businessID);
        }

        public DataSet TandenGetPreAssessmentSTBResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Calls GetPreAssessmentSTBResponse_V4 with the business ID only.
            return tandenFacade.GetPreAssessmentSTBResponse_V4(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Calls GetTestRoundTripResponse_V4 with the business ID only.
            return tandenFacade.GetTestRoundTripResponse_V4(businessID);
        }

        public DataSet TandenGetErrorResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Calls GetErrorResponse_V4 with the business ID only.
            return tandenFacade.GetErrorResponse_V4(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The facade method is named GetSubscriptionDentalCareNotificationResponse_V4.
            return tandenFacade.GetSubscriptionDentalCareNotificationResponse_V4(businessID);
        }

        public DataSet TandenGetPaymentSpecificationResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Calls GetPaymentSpecificationResponse_V4 with the business ID only.
            return tandenFacade.GetPaymentSpecificationResponse_V4(businessID);
        }




























        /// <summary>
        /// Both RecordMessageType values go through unchanged. They share a type, so swapping the
        /// start-treatment and high-cost arguments compiles without warning.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V4(int patientID, OPUS.Main.RecordMessageType recordMessageStartTreatment, OPUS.Main.RecordMessageType recordMessageHighCost)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.UpdateSeFkPatientActorRecordMessage_V4(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// Runs under the caller's connection and transaction, passed by ref. Committing or rolling
        /// back is left to the caller, since nothing here does it.
        /// </summary>
        public void UpdateSeClaimMessageActive_V4(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.UpdateSeClaimMessageActive_V4(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// The updated DataSet is passed as the caller's own instance, inside the caller's
        /// transaction.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V4(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.UpdateSeClaimMessageTreated_V4(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// idToUpdate is handed on as the caller's list; it is not checked here for being empty or
        /// for duplicates.
        /// </summary>
        public void UpdateSeContractMessageTreated_V4(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.UpdateSeContractMessageTreated_V4(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// resetTreatments is forwarded unchanged alongside the DataSet, within the caller's
        /// transaction.
        /// </summary>
        public void UpdateSeClaimMessage_V4(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.UpdateSeClaimMessage_V4(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// The callee is spelled UpdateSeDentalcareContractMessage_V4 with a lower-case c.
        /// </summary>
        public void UpdateSeDentalCareContractMessage_V4(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.UpdateSeDentalcareContractMessage_V4(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// correctionPATDR_ID and correctionFKDR_ID are adjacent ints, and correctionAuto and
        /// setTreated are both bools, so misordered arguments compile without warning.
        /// correctionType is a short.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V4(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.UpdateSeClaimMessageCorrection_V4(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// The ID list goes straight through, and the bool result is the facade's.
        /// </summary>
        public bool SetPatient100ByJournalID_V4(List<int> ID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.SetPatient100ByJournalID_V4(ID);
        }

        /// <summary>
        /// The message ID and the new claim ID string go straight through; no validation is done
        /// here.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V4(int SeClaimMessageID, string newClaimID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.UpdateClaimIDBySeClaimMessageID_V4(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// The bool from the facade is returned as is.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V4(int SeFKResponseMessageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.DeletePaymentSpecificationByID_V4(SeFKResponseMessageID);
        }

        /// <summary>
        /// The method and callee name keep the triple s in Messsage, so a search for the callee
        /// must use that spelling.
        /// </summary>
        public bool DeleteDentalContractMesssageByID_V4(int SeDentalCareContractMessageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.DeleteDentalContractMesssageByID_V4(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// The request IDs are forwarded as the caller's list, inside the caller's connection and
        /// transaction.
        /// </summary>
        public void SaveHandledFKResponseMessages_V4(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.SaveHandledFKResponseMessages_V4(ref sqlConn, ref sqlTransaction, requestID);
        }





        /// <summary>
        /// This and the next method drop the Tanden prefix on the callee and add nothing between
        /// caller and facade. codeX is passed through as given.
        /// </summary>
        public void TandenCreateSeTVR2008StartTreatmentRecord_V4(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.CreateSeTVR2008StartTreatmentRecord_V4(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// dtmCreateDate and dtmReferenceDate are both DateTime, and recordText and state are both
        /// strings, so swapped pairs compile without warning.
        /// </summary>
        public void TandenCreateSeTVR2008HighCostRecord_V4(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            tandenFacade.CreateSeTVR2008HighCostRecord_V4(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }




        /// <summary>
        /// Virtual, like the V3 list overload, with an extra alwaysCheck flag. It calls
        /// CheckPatients_V4, without the Tanden prefix.
        /// </summary>
        public virtual void TandenCheckPatients_V4(System.Collections.Generic.List<int> actors, int businessID, string userSSN, string orgNo, bool alwaysCheck)
        {
            OPUS.DataAccess.Dental.TandenFacade client = new OPUS.DataAccess.Dental.TandenFacade();
            client.LoginInfo = this.LoginInfo;
            client.CheckPatients_V4(actors, businessID, userSSN, orgNo, alwaysCheck);
        }


        /// <summary>
        /// Calls GetSubmitClaimResponse_V4 with the business ID only.
        /// </summary>
        public DataSet TandenGetSubmitClaimResponse_V4(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.GetSubmitClaimResponse_V4(businessID);
        }

        /// <summary>
        /// The V4 round trip takes the same five arguments as the V3 one.
        /// </summary>
        public Guid TandenTestRoundTrip_V4(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID) 
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenTestRoundTrip_V4(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
        }

        /// <summary>
        /// ds goes by ref, so the caller's variable picks up any DataSet the facade assigns.
        /// </summary>
        public Guid TandenUpdateSubscription_V4(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenUpdateSubscription_V4(strUserSSN, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Unlike contract submission, no diagnosis list is taken here. The remaining arguments
        /// pass through unchanged.
        /// </summary>
        public Guid TandenModifyDentalCareContract_V4(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.TandenModifyDentalCareContract_V4(contractRow, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// currentRow is forwarded as is, without a check against the rows of dsToValidate.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenSubmitAndSaveClaimRequest_V4(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Same argument list as the V3 validate-and-save. dsToValidate is not by ref, so a DataSet
        /// the facade assigns does not reach the caller.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, OPUS.Main.FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenValidateAndSaveClaimRequest_V4(strUserSSN, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// Accepts the ValidateClaimResponse4Type that TandenValidateClaimRequest_V4 returns, so
        /// the two can be chained directly.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.SaveClaimRequest_V4(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// stbAmount defaults to 0m when omitted. The long argument list matches the V3 save except
        /// for the V4 response type.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0m)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.SaveClaimRequest_V4(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// dsToValidate goes by ref, and the returned response object feeds either
        /// TandenSaveClaimRequest_V4 overload.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type TandenValidateClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, OPUS.Main.FKClaimMode claimMode)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenValidateClaimRequest_V4(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// The cause string and the int result pass through unchanged, and dsToValidate travels by
        /// ref.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V4(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenPreAssessmentSTBRequest_V4(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        /// <summary>
        /// Returns the facade's Guid, and dsToValidate travels by ref.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V4(string strUserSSN,int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenPreAssessmentClaimRequest_V4(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }
    }
}
