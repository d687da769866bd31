/*
 * Exposes dental claim, contract, statistical-visit, payment and Tanden messaging operations as
 * ASMX web methods on the partial DentalWebService class. Almost every method follows the same
 * path: it builds a new Server.Facade.Dental, copies the service's LoginInfo into it, forwards its
 * arguments and returns the facade's result unchanged. Many Tanden methods also read the active
 * user's personal identity number from _opusGlb and pass it to the facade, usually as the first
 * argument. Several update methods take a SqlConnection and SqlTransaction by reference and hand
 * them to the facade, so any reassignment made there reaches the caller. No state is kept between
 * calls except what the facade and the global objects hold.
 */
using System;
using System.Data;
using System.Web.Services;
using System.Collections.Generic;
using System.Linq;
using OPUS.Global;
using OPUS.DataAccess.Dental;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using OPUS.Main;
using OPUS.Data;
using OPUS.Data.Main;
using System.Data.SqlClient;
using OPUS.DataAccess;
using OPUS.Server.Facade;
using ValidateClaimResponse4Type = OPUS.DataAccess.Dental.TandenV6.ValidateClaimResponse4Type;
using OPUS.DataAccess.Dental.TandenV5;

namespace OPUS.WebService {
    public partial class DentalWebService : BaseServer {

        #region V5

        /// <summary>
        /// A new facade is built for this call and given the caller's LoginInfo before delegating.
        /// The claim message ID and actor ID pass through untouched, and the facade's DataSet is
        /// returned as is.
        /// </summary>
        [WebMethod(Description = "Gets later versions with the same requestID")]
        public DataSet GetClaimInfoByID_V5(int SeClaimMessageID, int fkActorID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimInfoByID_V5(SeClaimMessageID, fkActorID);
        }

        /// <summary>
        /// Returns the facade's DateTime directly. No fallback value is chosen in this method when
        /// a claim has no treatment date, so any default comes from the facade.
        /// </summary>
        [WebMethod(Description = "")]
        public DateTime GetLastTreatmentDate_V5(int SeClaimMessageID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetLastTreatmentDate_V5(SeClaimMessageID);
        }

        [WebMethod(Description = "")]
        public void TandenStatisticalVisitRequest_V5(DataRowView row, DataSet dataset) {
        }

        /// <summary>
        /// clinicID is a string here and is passed straight on. No trimming or null check happens
        /// in this layer.
        /// </summary>
        [WebMethod(Description = "Gets a dataset containing all statisticalVisits from a specific clinic")]
        public DataSet GetStatisticalVisits_V5(string clinicID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisits_V5(clinicID);
        }

        /// <summary>
        /// Takes the integer ID of one statistical visit and forwards it. Which visit and treatment
        /// rows are ready to submit is decided in the facade.
        /// </summary>
        [WebMethod(Description = "Gets a dataset containing statisticalVisits and statisticalVisitTreatments to submit")]
        public DataSet GetStatisticalVisitsToSubmit_V5(int seStatisticalVisit_ID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisitsToSubmit_V5(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Takes no arguments, so which visits are flagged depends only on the facade and the
        /// caller's LoginInfo. Nothing is returned, so callers cannot learn how many rows changed.
        /// </summary>
        [WebMethod(Description = "Sets deleted in sevstatisticalVisit where state = KLAR OCH SANDAD")]
        public void SetSubmittedStatisticalVisitAsDeleted_V5() {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.SetSubmittedStatisticalVisitAsDeleted_V5();
        }

        /// <summary>
        /// Forwards a single record ID with no return value. An ID that matches nothing produces no
        /// signal at this layer.
        /// </summary>
        [WebMethod(Description = "")]
        public void DeleteStatisticalVisitTreatmentByRecordID_V5(int recordID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.DeleteStatisticalVisitTreatmentByRecordID_V5(recordID);
        }

        /// <summary>
        /// The contract ID string and the actor ID are forwarded to the facade in that order.
        /// </summary>
        [WebMethod(Description = "Returns the only row in seFK32005 connected to the claim (matching fkClaimID")]
        public DataSet GetFK32005ByClaimID_V5(string contractID, int fkActorID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetFK32005ByClaimID_V5(contractID, fkActorID);
        }

        #endregion V5

        #region V6
        /// <summary>
        /// ids is one string, so a set of claim IDs must already be joined in whatever format the
        /// facade parses. The boolean result comes straight from the facade.
        /// </summary>
        [WebMethod(Description = "Returns true if a successful preassessment has been performed for the selected claims")]
        public bool CheckHasBeenPreAssessment_V5(string ids) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CheckHasBeenPreAssessment_V5(ids);
        }

        #endregion V6

        #region V6 Tanden

        // Creates sevTVR2008 for start of treatment

        // Creates sevTVR2008 for HighCost

        #endregion V6 Tanden
        [WebMethod]
        public DataSet TandenSaveClaimRequest_V6(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType) {
            // This short overload sends only the data set and the validation response. It passes
            // no license, customer, record text or amount values.
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenSaveClaimRequest_V6(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// The long overload adds license, customer, record text and amount values. stbAmount
        /// defaults to 0, so callers that omit it send a zero amount. Every argument is forwarded
        /// in declared order.
        /// </summary>
        [WebMethod]
        public DataSet TandenSaveClaimRequest_V6(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, Decimal claimAmount, Decimal atbAmount, bool preassessment, decimal stbAmount = 0) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenSaveClaimRequest_V6(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// dsToValidate is passed by ref all the way to the facade. If the facade assigns a new
        /// DataSet, the caller receives it together with the returned validation response.
        /// </summary>
        [WebMethod]
        public ValidateClaimResponse4Type TandenValidateClaimRequest_V6(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, String displayedPersonalNo, String euCertificate, String passportNo, FKClaimMode claimMode) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            // The acting user is the logged-in user's personal identity number from _opusGlb, not
            // a caller argument. It goes first in the facade call.
            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenValidateClaimRequest_V6(userID, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// Unlike the Tanden methods that read the identity from _opusGlb, this one takes userId
        /// and the certificate from the caller. base64Content is typed as a byte array and is
        /// forwarded as is. The transaction ID, end flag and request Guid all pass through
        /// unchanged.
        /// </summary>
        [WebMethod(Description = "")]
        public DataAccess.Dental.TandenV5.ReceiptType FileSendAttachment_V5(int businessID, string clinicId, string orgNumber, string userId,
                                        string filename, string contentType, byte[] base64Content, string externalId,
                                        string transactionid, bool endflag, Guid requestId, X509Certificate2 cert) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.FileSendAttachment_V5(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content,
                                                externalId, transactionid, endflag, requestId, cert);
        }

        /// <summary>
        /// Returns the facade's int unchanged. The user identity again comes from the active user
        /// rather than from a parameter.
        /// </summary>
        [WebMethod]
        public int TandenGetMessage_V6(int businessID, string organizationNo, string clinicID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenGetMessage_V6(userID, businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Returns the facade's Guid. Only the business ID, the organization number and the acting
        /// user's identity are sent, with no clinic.
        /// </summary>
        [WebMethod]
        public Guid TandenTestConnectivity_V6(int businessID, String organizationNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestConnectivity_V6(userID, businessID, organizationNo);
        }

        /// <summary>
        /// Has the same shape as the connectivity test, with the clinic and dentist IDs added after
        /// the organization number.
        /// </summary>
        [WebMethod]
        public Guid TandenTestRoundTrip_V6(int businessID, string organizationNo, string clinicID, string dentistID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestRoundTrip_V6(userID, businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// currentRow is an Int32 forwarded unchanged. No bounds check against the rows of
        /// dsToValidate happens in this method.
        /// </summary>
        [WebMethod]
        public DataSet TandenSubmitAndSaveClaimRequest_V6(int businessID, string organizationNumber, Int32 currentRow, DataSet dsToValidate, String country, String displayedPersonalNo, String euCertificate, String passportNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenSubmitAndSaveClaimRequest_V6(userID, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Validation and save happen in one call. The parameters are the validate arguments
        /// followed by the save details, and they are forwarded in the same order, with claimMode
        /// between claimAmount and atbAmount.
        /// </summary>
        [WebMethod]
        public DataSet TandenValidateAndSaveClaimRequest_V6(int businessID, string organizationNumber, DataSet dsToValidate,
            String country, String displayedPersonalNo, String euCertificate, String passportNo, int employeeLicenseID, int businessLicenseID, int customerID,
            int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            // Two identities travel together. personalID is the active user's identity number
            // string, and the int userID parameter is the caller's user ID. Both are forwarded,
            // personalID first.
            string personalID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenValidateAndSaveClaimRequest_V6(personalID, businessID, organizationNumber, dsToValidate, country,
                displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID,
                claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// Every argument is forwarded in declared order. The state string and codeX are passed
        /// through without interpretation here, and nothing is returned to confirm the record.
        /// </summary>
        [WebMethod]
        public void TandenCreateSeTVR2008HighCostRecord_V6(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, Decimal amount, int codeX) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.TandenCreateSeTVR2008HighCostRecord_V6(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        /// <summary>
        /// The start-of-treatment record takes a single date. The high-cost record instead takes a
        /// create date and a reference date, plus a state and an amount.
        /// </summary>
        [WebMethod]
        public void TandenCreateSeTVR2008StartTreatmentRecord_V6(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.TandenCreateSeTVR2008StartTreatmentRecord_V6(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// Saves the contract data set and returns the facade's DataSet. No identity number is
        /// read, so only LoginInfo identifies the caller.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet TandenSaveDentalCareContract_V6(DataSet dsToSave) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.TandenSaveDentalCareContract_V6(dsToSave);
        }

        /// <summary>
        /// ds is passed by ref, so a replacement data set assigned in the facade reaches the
        /// caller. The Guid result is returned as is.
        /// </summary>
        [WebMethod(Description = "")]
        public Guid TandenUpdateSubscription_V6(int businessID, string organizationNumber, ref DataSet ds, String country, String displayedPersonalNo, String euCertificate, String passportNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenUpdateSubscription_V6(userID, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Takes a single DataRow rather than a data set. The row, the identity number and the
        /// clinic go to the facade in that order, ahead of the patient identification strings.
        /// </summary>
        [WebMethod(Description = "")]
        public Guid TandenModifyDentalCareContract_V6(DataRow contractRow, String country, String displayedPersonalNo, String euCertificate, String passportNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            // The active business supplies the clinic here too, so a contract is always modified
            // on behalf of the logged-in business.
            int clinicID = this._opusGlb.ActiveBusiness.ActorID;

            return dental.TandenModifyDentalCareContract_V6(contractRow, userID, clinicID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// diagnosisList is a reference type, so the facade receives the same List instance the
        /// caller passed. Any change the facade makes to it is visible to the caller.
        /// </summary>
        [WebMethod(Description = "")]
        public Guid TandenSubmitDentalCareContract_V6(DataRow contractRow, List<String> diagnosisList, String country, String displayedPersonalNo, String euCertificate, String passportNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            // The clinic is taken from the active business's actor ID, an int, not from a caller
            // argument. Other methods receive clinicID as a string.
            int clinicID = this._opusGlb.ActiveBusiness.ActorID;

            return dental.TandenSubmitDentalCareContract_V6(contractRow, diagnosisList, userID, clinicID, country, displayedPersonalNo, euCertificate, passportNo);
        }



        /// <summary>
        /// Forwards the names, birth date, actorID and identification strings exactly as received.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet TandenRegisterPatient_V6(int businessID, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertficate, string passportNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            // Mind the argument order: businessID comes before userID in this facade call, while
            // most Tanden calls in this class put the identity number first.
            return dental.TandenRegisterPatient_V6(businessID, userID, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }

        /// <summary>
        /// Checks one patient. override24 is passed straight through, so its meaning is settled in
        /// the facade. The identity number goes first, then business, clinic and organization.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet TandenCheckPatient_V6(int businessID, string clinicID, string orgNo, int patientActorID, String displayedPersonalNo, String country, String euCertificate, String passportNo, bool override24) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenCheckPatient_V6(userID, businessID, clinicID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
        }

        /// <summary>
        /// The batch check takes table and column names instead of values, so the caller chooses
        /// which columns of ds hold the actor ID, country and identification fields. It is the only
        /// virtual method here, so a subclass may override it.
        /// </summary>
        [WebMethod]
        public virtual DataSet TandenCheckPatients_V6(int businessID, string clinicID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenCheckPatients_V6(userID, businessID, clinicID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// The connection and transaction are passed by ref, so any reassignment made by the facade
        /// reaches the caller. requestID holds a list of Guids that is forwarded as the same
        /// instance.
        /// </summary>
        [WebMethod(Description = "")]
        public void SaveHandledFKResponseMessages_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.SaveHandledFKResponseMessages_V6(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Returns the facade's boolean. newClaimID is forwarded without validation at this layer.
        /// </summary>
        [WebMethod(Description = "")]
        public bool UpdateClaimIDBySeClaimMessageID_V6(int SeClaimMessageID, string newClaimID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.UpdateClaimIDBySeClaimMessageID_V6(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// Takes a list of integer IDs and returns one boolean from the facade for the whole batch.
        /// </summary>
        [WebMethod(Description = "")]
        public bool SetPatient100ByJournalID_V6(List<int> ID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.SetPatient100ByJournalID_V6(ID);
        }

        /// <summary>
        /// Forwards one integer ID and returns the facade's boolean unchanged.
        /// </summary>
        [WebMethod(Description = "")]
        public bool DeleteDentalContractMesssageByID_V6(int SeDentalCareContractMessageID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.DeleteDentalContractMesssageByID_V6(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Same shape as the contract message delete: one integer ID in, the facade's boolean out.
        /// </summary>
        [WebMethod(Description = "")]
        public bool DeletePaymentSpecificationByID_V6(int SeFkResponseMessageID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.DeletePaymentSpecificationByID_V6(SeFkResponseMessageID);
        }

        /// <summary>
        /// Every correction field is forwarded in declared order with the caller's connection and
        /// transaction. correctionType is an Int16, so callers holding a wider integer must cast
        /// it.
        /// </summary>
        [WebMethod(Description = "")]
        public void UpdateSeClaimMessageCorrection_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, Int16 correctionType, bool setTreated) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeClaimMessageCorrection_V6(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// The exposed name starts in lower case, which ASMX uses as the operation name, but the
        /// method forwards to the facade's UpdateSeDentalCareContractMessage_V6.
        /// </summary>
        [WebMethod(Description = "")]
        public void updateSeDentalCareContractMessage_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeDentalCareContractMessage_V6(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// resetTreatments is passed through as given. What resetting means is decided by the
        /// facade.
        /// </summary>
        [WebMethod(Description = "")]
        public void updateSeClaimMessage_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeClaimMessage_V6(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Forwards the list of contract message IDs together with the caller's connection and
        /// transaction, with no return value.
        /// </summary>
        [WebMethod(Description = "")]
        public void UpdateSeContractMessageTreated_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeContractMessageTreated_V6(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Takes a whole updated DataSet rather than a list of IDs and forwards it inside the
        /// caller's transaction.
        /// </summary>
        [WebMethod(Description = "")]
        public void UpdateSeClaimMessageTreated_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.UpdateSeClaimMessageTreated_V6(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Forwards the claim message ID and the active flag with the caller's connection and
        /// transaction. The facade call receives no user identity.
        /// </summary>
        [WebMethod(Description = "")]
        public void UpdateSeClaimMessageActive_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            dental.UpdateSeClaimMessageActive_V6(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Takes two RecordMessageType values, one for start of treatment and one for high cost,
        /// and forwards them with the patient ID.
        /// </summary>
        [WebMethod(Description = "")]
        public void UpdateSeFkPatientActorRecordMessage_V6(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            dental.UpdateSeFkPatientActorRecordMessage_V6(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The reversal runs with the caller's connection and transaction, both by ref, and returns
        /// the facade's DataSet.
        /// </summary>
        [WebMethod]
        public DataSet TandenReverseAndSaveClaimRequest_V5(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            // The acting user's personal identity number is read from the global singleton here.
            // The other Tanden methods read it from the _opusGlb field. Both supply the identity
            // under which the request is sent.
            string userID = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return dental.TandenReverseAndSaveClaimRequest_V5(userID, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }

        /// <summary>
        /// Returns the X509Certificate2 that the facade produces for the given business ID.
        /// </summary>
        [WebMethod(Description = "Gets Tanden certificate and returns it as a X509-certificate")]
        public X509Certificate2 GetTandenCertificate_V5(int businessID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetTandenCertificate_V5(businessID);
        }

        /// <summary>
        /// Stores one treatment row. tooth and position are strings passed through unchanged.
        /// </summary>
        [WebMethod(Description = "Store a SeStatisticalVisitTreatment in the database. A special thanks to Kim")]
        public void CreateStatisticalVisitTreatment_V5(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.CreateStatisticalVisitTreatment_V5(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
        }

        /// <summary>
        /// Returns the new visit's integer ID as produced by the facade. rid and the tooth counts
        /// are forwarded without range checks here.
        /// </summary>
        [WebMethod(Description = "Store a SeStatisticalVisit in the database. Returns the SeStatisticalVisitID of the visit. A special thanks to Kim")]
        public int CreateStatisticalVisit_V5(int patientID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CreateStatisticalVisit_V5(patientID, rid, clinicID, teethCount, untreatedTeethCount, cause);
        }

        /// <summary>
        /// The count comes straight from the facade. PatientID is an int here.
        /// </summary>
        [WebMethod(Description = "")]
        public int CountUnsubmittedDentalContractMsg_V5(int PatientID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CountUnsubmittedDentalContractMsg_V5(PatientID);
        }

        /// <summary>
        /// includeTreatments is forwarded so callers can ask for the claim message with or without
        /// its treatment rows.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet GetClaimMessageByRequestID_V5(Guid requestID, bool includeTreatments) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageByRequestID_V5(requestID, includeTreatments);
        }

        /// <summary>
        /// Looks up by request Guid and returns the facade's integer count.
        /// </summary>
        [WebMethod(Description = "")]
        public int CountInvoiceByRequestID_V5(Guid requestID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CountInvoiceByRequestID_V5(requestID);
        }

        /// <summary>
        /// The decimal amount is forwarded with the request ID and the patient actor ID. Nothing is
        /// returned.
        /// </summary>
        [WebMethod(Description = "")]
        public void CorrectClaimAmountResult_V5(Guid requestID, int patientActorID, decimal amount) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.CorrectClaimAmountResult_V5(requestID, patientActorID, amount);
        }

        /// <summary>
        /// Returns the facade's DataSet for the given business ID.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet GetSePreDefDentalContractByBusinessID_V5(int businessID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSePreDefDentalContractByBusinessID_V5(businessID);
        }

        /// <summary>
        /// The lookup uses both the contract ID and the message Guid, forwarded in that order.
        /// </summary>
        [WebMethod(Description = "Used in VVSAC-project only.")]
        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V5(int seDentalCareContractId, Guid messageGuid) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeDentalCareContractByIdAndMessageRequestId_V5(seDentalCareContractId, messageGuid);
        }

        /// <summary>
        /// Forwards one integer ID and returns the facade's DataSet unchanged.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet GetSeDentalCareContractByID_V5(int ID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSeDentalCareContractByID_V5(ID);
        }

        /// <summary>
        /// Forwards the examination ID and returns the facade's DataSet unchanged.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet GetDentalExaminationById_V5(int ExaminationID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetDentalExaminationById_V5(ExaminationID);
        }

        /// <summary>
        /// Processing is driven by the business ID and the clinic string. The resulting DataSet is
        /// returned unchanged.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet ProcessDentalCareContractResponses_V5(int businessID, string clinicID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.ProcessDentalCareContractResponses_V5(businessID, clinicID);
        }



        /// <summary>
        /// ClinicID is an int here, while most other methods take a clinic ID as a string, and
        /// PatientID is a string. onlyNonSubmitted is forwarded as given.
        /// </summary>
        [WebMethod(Description = "")]
        public int CountPreviousClaims_V5(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CountPreviousClaims_V5(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// <summary>
        /// Takes a list of record IDs, forwarded as the same List instance.
        /// </summary>
        [WebMethod(Description = "Gets a dataset with sevClaimMessage and related ClaimResponse4Message based on RecordID (rid)")]
        public DataSet GetNewClaimMessageByRecordID_V5(List<int> recordID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetNewClaimMessageByRecordID_V5(recordID);
        }

        /// <summary>
        /// Takes the same record ID list as the method above but calls a separate facade method.
        /// </summary>
        [WebMethod(Description = "Gets a dataset with sevClaimMessage and related SeClaimResponseMessage based on RecordID (rid)")]
        public DataSet GetClaimMessageByRecordID_V5(List<int> recordID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageByRecordID_V5(recordID);
        }

        /// <summary>
        /// Forwards a single integer ID and returns the facade's DataSet.
        /// </summary>
        [WebMethod(Description = "Gets sevClaimMessage and sevClaimResponseMessage for specific id")]
        public DataSet GetClaimMessageByID_V5(int id) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageByID_V5(id);
        }

        /// <summary>
        /// Takes an integer message ID and returns the facade's DataSet.
        /// </summary>
        [WebMethod(Description = "Gets a PaymentspecToothrow from guid")]
        public DataSet GetPaymentSpecificationByMessageID_V5(int messageID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetPaymentSpecificationByMessageID_V5(messageID);
        }

        /// <summary>
        /// ID is a list of strings forwarded together with the actor ID.
        /// </summary>
        [WebMethod(Description = "Gets a contact info based on id")]
        public DataSet GetDentalConractInfoByID_V5(int fkActorID, List<string> ID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetDentalConractInfoByID_V5(fkActorID, ID);
        }

        /// <summary>
        /// claims is a list of string IDs forwarded with the actor ID. The invoice data set comes
        /// straight from the facade.
        /// </summary>
        [WebMethod(Description = "Returns a dataset containing claims information to create an invoice")]
        public DataSet GetClaimInvoiceInfoByID_V5(int fkActorID, List<string> claims) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimInvoiceInfoByID_V5(fkActorID, claims);
        }

        /// <summary>
        /// This public method has no WebMethod attribute, so ASMX does not expose it as an
        /// operation. It can still be called directly from server code.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V5(int SeFKResponseMessageID)
        {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetFaktIDByFKResponseMessageID_V5(SeFKResponseMessageID);
        }

        /// <summary>
        /// Looks up by request Guid and returns the facade's DataSet unchanged.
        /// </summary>
        [WebMethod(Description = "Gets a Paymentspec with a PaymentspecToothrow from guid")]
        public DataSet GetPaymentSpecificationByRequestID_V5(Guid requestID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetPaymentSpecificationByRequestID_V5(requestID);
        }

        /// <summary>
        /// includeInactiveContracts defaults to false and is forwarded last, after includeTreated.
        /// </summary>
        [WebMethod(Description = "Used when creating a PaymentSpec from response")]
        public DataSet GetSubscriptionInfoByClinicID_V5(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetSubscriptionInfoByClinicID_V5(clinicID, fkActorID, includeTreated, includeInactiveContracts);
        }

        /// <summary>
        /// Same arguments as the subscription lookup except the inactive-contract flag. The DataSet
        /// comes from a separate facade method.
        /// </summary>
        [WebMethod(Description = "Used when recieving new message form Tanden")]
        public DataSet GetClaimMessageInfoByClinicID_V5(string clinicID, int fkActorID, bool includeTreated) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimMessageInfoByClinicID_V5(clinicID, fkActorID, includeTreated);
        }

        [WebMethod(Description = "Given a clinic ID, returns among others an updated ClaimResponse4Tooth state, amount and message")]
        public DataSet GetClaimMessageByClinicID_V5(string clinicID) {
            // Every web method builds a new facade for each call, so no state is shared between
            // requests. LoginInfo must be copied in before the call so the business layer acts for
            // the caller.
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            // The data set built by the facade is returned unchanged. Any filtering or shaping
            // happens there.
            return dental.GetClaimMessageByClinicID_V5(clinicID);
        }

        /// <summary>
        /// This overload processes responses by business and clinic only.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.ProcessClaimResponses_V5(businessID, clinicID);
        }

        /// <summary>
        /// This overload adds a request Guid, so the call can be narrowed to one request.
        /// </summary>
        [WebMethod(Description = "")]
        public DataSet ProcessClaimResponses_V5(int businessID, string clinicID, Guid requestID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.ProcessClaimResponses_V5(businessID, clinicID, requestID);
        }

        /// <summary>
        /// Returns the facade's Guid. dsToValidate is passed by ref, so a replacement set by the
        /// facade reaches the caller.
        /// </summary>
        [WebMethod(Description = "")]
        public Guid TandenPreAssessmentClaimRequest_V6(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, String displayedPersonalNo, String euCertificate, String passportNo) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenPreAssessmentClaimRequest_V6(userID, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Mirrors the claim pre-assessment, adds cause as the last argument and returns an int
        /// instead of a Guid.
        /// </summary>
        [WebMethod(Description = "")]
        public int TandenPreAssessmentSTBRequest_V6(int businessID, string organizationNumber, ref DataSet dsToValidate, String country, String displayedPersonalNo, String euCertificate, String passportNo, string cause) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            String userID = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenPreAssessmentSTBRequest_V6(userID, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }
    }
}
