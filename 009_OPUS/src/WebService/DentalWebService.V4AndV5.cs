/*
 * Exposes the dental claim, contract, patient-check and statistical-visit operations of the V4 and
 * V5 message sets as web methods on the partial DentalWebService class. Every method with a body
 * follows the same path: it creates a new Server.Facade.Dental, copies this.LoginInfo onto it,
 * forwards its arguments and returns the facade's result unchanged. Many V5 methods also read the
 * active user's PersonalIdentityNumber from the OpusGlobal singleton and pass it to the facade as
 * the employee identity, and a few take the business ActorID and OrgNo from the active business
 * instead of from the request. Nothing is kept between calls, so the only shared state is the
 * login info and the global user and business.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using OPUS.Server;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.DataAccess;
using OPUS.Global;
using System.Xml.Schema;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using OPUS.Server.Facade;
using Base = OPUS.Server.Facade.Base;
using OPUS.DataAccess.Dental.TandenV5;

namespace OPUS.WebService
{
	public partial class DentalWebService : OPUS.WebService.BaseServer
	{

        #region V4

        /// <summary>
        /// Forwards all twelve arguments to the facade in the same order, including the certificate
        /// supplied by the caller. The receipt the facade returns goes back without inspection, so
        /// any status it carries is judged by the client.
        /// </summary>
        [WebMethodAttribute()]
        public DataAccess.Dental.TandenV4.ReceiptType FileSendAttachment_V4(int businessID, string clinicId, string orgNumber, string userId, string filename,
                                                                            string contentType, Byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
        {

            // A new facade is built for every request, so no facade state carries over from one
            // web call to the next.
            Server.Facade.Dental d = new Server.Facade.Dental();
            // LoginInfo must be assigned before the facade method runs. If this assignment came
            // after the call, or were dropped, the facade would work without the caller's login
            // context.
            d.LoginInfo = this.LoginInfo;
            return d.FileSendAttachment_V4(businessID, clinicId, orgNumber, userId, filename,
                                                                            contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

        /// <summary>
        /// Both identifiers pass through untouched. The DataSet's tables and columns are whatever
        /// the facade builds, because this method does no filtering or reshaping.
        /// </summary>
        [WebMethodAttribute()]
        public System.Data.DataSet GetClaimInfoByID_V4(int SeClaimMessageID, int fkActorID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetClaimInfoByID_V4(SeClaimMessageID, fkActorID);
        }

        /// <summary>
        /// The DateTime comes straight from the facade. No default is substituted here, so whatever
        /// the facade yields for an unknown message id reaches the client as is.
        /// </summary>
        [WebMethodAttribute()]
        public DateTime GetLastTreatmentDate_V4(int SeClaimMessageID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetLastTreatmentDate_V4(SeClaimMessageID);
        }

        /// <summary>
        /// Returns nothing, so a failed correction shows up only as an exception thrown by the
        /// facade and passed on to the client.
        /// </summary>
        [WebMethodAttribute()]
        public void CorrectClaimAmountResult_V4(Guid requestID, int patientActorID, decimal amount)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.CorrectClaimAmountResult_V4(requestID, patientActorID, amount);
        }

        /// <summary>
        /// The count is returned as the facade computes it. Zero is a normal result and is not
        /// turned into an error here.
        /// </summary>
        [WebMethodAttribute()]
        public int CountInvoiceByRequestID_V4(Guid requestID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CountInvoiceByRequestID_V4(requestID);
        }

        /// <summary>
        /// includeTreatments is passed through unchanged, and the facade alone decides what the
        /// flag changes in the returned DataSet.
        /// </summary>
        [WebMethodAttribute()]
        public System.Data.DataSet GetClaimMessageByRequestID_V4(System.Guid requestID, bool includeTreatments)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetClaimMessageByRequestID_V4(requestID, includeTreatments);
        }

        /// <summary>
        /// Forwards the patient id and returns the facade's count without changing it.
        /// </summary>
        [WebMethodAttribute()]
        public int CountUnsubmittedDentalContractMsg_V4(int PatientID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CountUnsubmittedDentalContractMsg_V4(PatientID);
        }

        [WebMethodAttribute()]
        public void TandenStatisticalVisitRequest_V4(System.Data.DataRowView row, System.Data.DataSet dataset)
        {
        }

        /// <summary>
        /// The clinic id string goes to the facade as given. An empty or null value is not checked
        /// here.
        /// </summary>
        [WebMethodAttribute()]
        public System.Data.DataSet GetStatisticalVisits_V4(string clinicID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetStatisticalVisits_V4(clinicID);
        }

        /// <summary>
        /// Forwards the statistical-visit id and returns the facade's DataSet unchanged.
        /// </summary>
        [WebMethodAttribute()]
        public System.Data.DataSet GetStatisticalVisitsToSubmit_V4(int seStatisticalVisit_ID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetStatisticalVisitsToSubmit_V4(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Takes no arguments, so the only context the facade receives is the LoginInfo set just
        /// before the call.
        /// </summary>
        [WebMethodAttribute()]
        public void SetSubmittedStatisticalVisitAsDeleted_V4()
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.SetSubmittedStatisticalVisitAsDeleted_V4();
        }

        /// <summary>
        /// Forwards the record id. Any failure comes back to the client only as an exception.
        /// </summary>
        [WebMethodAttribute()]
        public void DeleteStatisticalVisitTreatmentByRecordID_V4(int recordID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.DeleteStatisticalVisitTreatmentByRecordID_V4(recordID);
        }

        /// <summary>
        /// Returns the X509Certificate2 the facade looks up for the business, with nothing checked
        /// or changed in this layer.
        /// </summary>
        [WebMethodAttribute()]
        public X509Certificate2 GetTandenCertificate_V4(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetTandenCertificate_V4(businessID);
        }

        /// <summary>
        /// The contract id is passed as a string together with the actor id, exactly as received.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet GetFK32005ByClaimID_V4(string contractID, int fkActorID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetFK32005ByClaimID_V4(contractID, fkActorID);
        }

        /// <summary>
        /// The ids arrive as one string. Any splitting or parsing of it happens inside the facade,
        /// not here.
        /// </summary>
        [WebMethodAttribute()]
        public bool CheckHasBeenPreAssessment_V4(string ids)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CheckHasBeenPreAssessment_V4(ids);
        }

        #endregion

        #region V5

        #endregion

        /// <summary>
        /// This short overload passes only the DataSet and the validation response, leaving every
        /// amount and record argument to the facade's matching overload.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenSaveClaimRequest_V5(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenSaveClaimRequest_V5(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Thirteen arguments are forwarded in order. stbAmount defaults to 0, so a caller that
        /// leaves it out sends 0 to the facade; for example, claimAmount 500 and atbAmount 100 with
        /// no stbAmount arrive as 500, 100 and 0.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenSaveClaimRequest_V5(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenSaveClaimRequest_V5(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }


        /// <summary>
        /// The table name and primary-key column name go along with the DataSet unchanged, so the
        /// facade reads the patient rows under those names.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet GetSeFKPatientByActors_V5(DataSet ds, String PatientTableName, String patientPK)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetSeFKPatientByActors_V5(ds, PatientTableName, patientPK);
        }

        /// <summary>
        /// Forwards the actor id and returns the facade's DataSet as is.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet GetSeFKATBByActorID_V5(int actorID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetSeFKATBByActorID_V5(actorID);
        }

        /// <summary>
        /// Same pattern as the other by-actor lookups: the actor id goes in, and the facade's
        /// DataSet comes back unmodified.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet GetSeDentalCareContractByActorID_V5(int actorID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetSeDentalCareContractByActorID_V5(actorID);
        }

        /// <summary>
        /// Forwards the actor id to the patient lookup and returns the result without changes.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet GetSeFKPatientByActorID_V5(int actorID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetSeFKPatientByActorID_V5(actorID);
        }

        /// <summary>
        /// Forwards the message id and returns the response-message DataSet unchanged.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet GetSeFKResponseMessageByID_V5(int messageID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetSeFKResponseMessageByID_V5(messageID);
        }

        /// <summary>
        /// The DataSet returned is the facade's result, which can differ from the updatedDataSet
        /// the caller passed in.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet UpdateSePreDefDentalContract_V5(DataSet updatedDataSet)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.UpdateSePreDefDentalContract_V5(updatedDataSet);
        }

        /// <summary>
        /// The boolean result comes from the facade. This layer adds no meaning of its own to true
        /// or false.
        /// </summary>
        [WebMethodAttribute()]
        public bool ResetSeClaimMessageTreated_V5(int seFKResponseID, int faktID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.ResetSeClaimMessageTreated_V5(seFKResponseID, faktID);
        }

        /// <summary>
        /// Takes only the business id and returns the facade's DataSet. The response getters below
        /// share this shape and differ only in which facade method they call.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenGetPaymentSpecificationResponse_V5(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenGetPaymentSpecificationResponse_V5(businessID);
        }

        /// <summary>
        /// Business-scoped response lookup, passed straight through.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenGetSubscriptionDentalcareResponse_V5(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenGetSubscriptionDentalcareResponse_V5(businessID);
        }

        /// <summary>
        /// Business-scoped response lookup, passed straight through.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenGetErrorResponse_V5(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenGetErrorResponse_V5(businessID);
        }

        /// <summary>
        /// Business-scoped response lookup, passed straight through.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenGetTestRoundTripResponse_V5(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenGetTestRoundTripResponse_V5(businessID);
        }

        /// <summary>
        /// Business-scoped response lookup, passed straight through.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenGetPreAssessmentSTBResponse_V5(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenGetPreAssessmentSTBResponse_V5(businessID);
        }

        /// <summary>
        /// Business-scoped response lookup, passed straight through.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenGetPreAssessmentClaimResponse_V5(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenGetPreAssessmentClaimResponse_V5(businessID);
        }

        /// <summary>
        /// Business-scoped response lookup, passed straight through.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenGetSubmitClaimResponse_V5(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenGetSubmitClaimResponse_V5(businessID);
        }






        /// <summary>
        /// The caller supplies the business, organisation, clinic and dentist, but the employee
        /// identity is not a parameter. It comes from the active user and goes first in the
        /// facade's argument list.
        /// </summary>
        [WebMethodAttribute()]
        public Guid TandenTestRoundTrip_V5(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            // The value comes from the process-wide OpusGlobal instance, not from the request, so
            // the request cannot choose which employee identity is used.
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenTestRoundTrip_V5(employeeLicenseIDString, businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// currentRow is forwarded unchanged together with the DataSet, so the facade works on the
        /// row at that position in dsToValidate.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenSubmitAndSaveClaimRequest_V5(int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, String country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            // As in the other V5 calls, the employee identity is read from the active user, and
            // the facade receives it ahead of businessID.
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenSubmitAndSaveClaimRequest_V5(employeeLicenseIDString, businessID, organizationNumber, currentRow,
                                                          dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }


        /// <summary>
        /// Both dates and the amount are forwarded exactly as given. No date ordering or amount
        /// range is checked in this method.
        /// </summary>
        [WebMethodAttribute()]
        public void TandenCreateSeTVR2008HighCostRecord_V5(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.TandenCreateSeTVR2008HighCostRecord_V5(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        /// <summary>
        /// Forwards the start-treatment date and record text unchanged. Nothing is returned, so
        /// failures come back only as exceptions.
        /// </summary>
        [WebMethodAttribute()]
        public void TandenCreateSeTVR2008StartTreatmentRecord_V5(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.TandenCreateSeTVR2008StartTreatmentRecord_V5(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// The DataSet returned is the facade's result, not necessarily the same object as
        /// dsToSave.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenSaveDentalCareContract_V5(DataSet dsToSave)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.TandenSaveDentalCareContract_V5(dsToSave);
        }

        /// <summary>
        /// ds is passed by ref, so if the facade assigns a new DataSet to it, the caller's variable
        /// points to that new DataSet after the call. The Guid result is returned unchanged.
        /// </summary>
        [WebMethodAttribute()]
        public Guid TandenUpdateSubscription_V5(int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenUpdateSubscription_V5(employeeLicenseIDString, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Unlike most methods here, the business is not a parameter. Its ActorID is taken from the
        /// active business, so the call always runs for whichever business is active in OpusGlobal.
        /// </summary>
        [WebMethodAttribute()]
        public Guid TandenModifyDentalCareContract_V5(DataRow contractRow, String country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // ActorID of the active business is used as businessID. Changing the active business
            // before this call changes which business the contract is modified for.
            int businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            return d.TandenModifyDentalCareContract_V5(contractRow, employeeLicenseIDString, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Works like the modify call, but also forwards the diagnosis list. The business ActorID
        /// again comes from the active business.
        /// </summary>
        [WebMethodAttribute()]
        public Guid TandenSubmitDentalCareContract_V5(DataRow contractRow, List<string> diagnosisList, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            int businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            return d.TandenSubmitDentalCareContract_V5(contractRow, diagnosisList, employeeLicenseIDString, businessID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// dsToValidate is passed by ref, so any DataSet the facade assigns to it replaces the
        /// caller's one. The result is an int, unlike the Guid returned by the pre-assessment claim
        /// request below.
        /// </summary>
        [WebMethodAttribute()]
        public int TandenPreAssessmentSTBRequest_V5(int businessID, string organizationNumber, ref DataSet dsToValidate, String country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenPreAssessmentSTBRequest_V5(employeeLicenseIDString, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        /// <summary>
        /// Same argument shape as the STB pre-assessment request, without cause, and the result is
        /// the Guid returned by the facade.
        /// </summary>
        [WebMethodAttribute()]
        public Guid TandenPreAssessmentClaimRequest_V5(int businessID, string organizationNumber, ref DataSet dsToValidate, String country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenPreAssessmentClaimRequest_V5(employeeLicenseIDString, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// The facade takes businessID before the employee identity string here, which is the
        /// reverse of most other V5 calls, so keep this order when editing.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenRegisterPatient_V5(int businessID, string orgNo, string country,
                                                int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo,
                                                string euCertficate, string passportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenRegisterPatient_V5(businessID, employeeLicenseIDString, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo,
                                                euCertficate, passportNo);
        }



        /// <summary>
        /// Connection and transaction are passed by ref, so the facade's work can share the
        /// caller's connection and transaction. Any reassignment the facade makes is visible to the
        /// caller afterwards.
        /// </summary>
        [WebMethodAttribute()]
        public void SaveHandledFKResponseMessages_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.SaveHandledFKResponseMessages_V5(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Forwards the message id and new claim id and returns the facade's success flag
        /// unchanged.
        /// </summary>
        [WebMethodAttribute()]
        public bool UpdateClaimIDBySeClaimMessageID_V5(int SeClaimMessageID, string newClaimID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.UpdateClaimIDBySeClaimMessageID_V5(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// The whole list of ids goes to the facade in one call. An empty list is passed on as is.
        /// </summary>
        [WebMethodAttribute()]
        public bool SetPatient100ByJournalID_V5(List<int> ID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.SetPatient100ByJournalID_V5(ID);
        }

        /// <summary>
        /// Forwards the contract-message id and returns the facade's boolean result.
        /// </summary>
        [WebMethodAttribute()]
        public bool DeleteDentalContractMesssageByID_V5(int SeDentalCareContractMessageID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.DeleteDentalContractMesssageByID_V5(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Forwards the response-message id and returns the facade's boolean result.
        /// </summary>
        [WebMethodAttribute()]
        public bool DeletePaymentSpecificationByID_V5(int SeFkResponseMessageID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.DeletePaymentSpecificationByID_V5(SeFkResponseMessageID);
        }

        /// <summary>
        /// Forwards all nine arguments, including the by-ref connection and transaction, in the
        /// same order. correctionType is an Int16, and the facade receives it without conversion.
        /// </summary>
        [WebMethodAttribute()]
        public void UpdateSeClaimMessageCorrection_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, Int16 correctionType, bool setTreated)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.UpdateSeClaimMessageCorrection_V5(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// The web method name starts in lower case, but it forwards to the facade's
        /// UpdateSeDentalCareContractMessage_V5. Renaming one does not rename the other.
        /// </summary>
        [WebMethodAttribute()]
        public void updateSeDentalCareContractMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.UpdateSeDentalCareContractMessage_V5(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Same naming difference as the method above. resetTreatments is forwarded unchanged to
        /// the facade's UpdateSeClaimMessage_V5.
        /// </summary>
        [WebMethodAttribute()]
        public void updateSeClaimMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.UpdateSeClaimMessage_V5(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// The ids are forwarded as a list, inside the caller's connection and transaction passed
        /// by ref.
        /// </summary>
        [WebMethodAttribute()]
        public void UpdateSeContractMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.UpdateSeContractMessageTreated_V5(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Works inside the caller's connection and transaction, both passed by ref, and forwards
        /// the updated DataSet unchanged.
        /// </summary>
        [WebMethodAttribute()]
        public void UpdateSeClaimMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.UpdateSeClaimMessageTreated_V5(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// The facade receives the connection, transaction, message id and active flag. The
        /// employee identity is not among the arguments.
        /// </summary>
        [WebMethodAttribute()]
        public void UpdateSeClaimMessageActive_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            d.UpdateSeClaimMessageActive_V5(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Both record messages are forwarded as given. The facade receives the patient id and the
        /// two RecordMessageType values only.
        /// </summary>
        [WebMethodAttribute()]
        public void UpdateSeFkPatientActorRecordMessage_V5(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            d.UpdateSeFkPatientActorRecordMessage_V5(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }


        /// <summary>
        /// A V4 operation sitting among the V5 methods. It forwards the six treatment fields
        /// unchanged and returns nothing.
        /// </summary>
        [WebMethodAttribute()]
        public void CreateStatisticalVisitTreatment_V4(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.CreateStatisticalVisitTreatment_V4(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
        }

        /// <summary>
        /// Returns the int produced by the facade for the new statistical visit. The tooth counts
        /// are passed unchecked, so for example untreatedTeethCount larger than teethCount is not
        /// rejected here.
        /// </summary>
        [WebMethodAttribute()]
        public int CreateStatisticalVisit_V4(int patientID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CreateStatisticalVisit_V4(patientID, rid, clinicID, teethCount, untreatedTeethCount, cause);
        }

        /// <summary>
        /// First of three TandenGetMessage_V5 overloads. This one takes no request id and returns
        /// the facade's int.
        /// </summary>
        [WebMethodAttribute()]
        public int TandenGetMessage_V5(int businessID, string organizationNo, string clinicID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenGetMessage_V5 (employeeLicenseIDString, businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Adds a request id to the previous overload's arguments. The int result passes back
        /// unchanged.
        /// </summary>
        [WebMethodAttribute()]
        public int TandenGetMessage_V5(int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenGetMessage_V5(employeeLicenseIDString, businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// Adds saveToDB and returns an FKResponseResultType instead of an int. The flag is
        /// forwarded as given to the facade's five-argument overload.
        /// </summary>
        [WebMethodAttribute()]
        public FKResponseResultType TandenGetMessage_V5(int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenGetMessage_V5(employeeLicenseIDString, businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// Like the round-trip test, but with only the business and organisation. The Guid result
        /// is returned as produced.
        /// </summary>
        [WebMethodAttribute()]
        public Guid TandenTestConnectivity_V5(int businessID, string organizationNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenTestConnectivity_V5(employeeLicenseIDString, businessID, organizationNo);
        }

        /// <summary>
        /// A V4 reversal that runs on the caller's connection and transaction, both passed by ref,
        /// and receives the employee identity from the active user.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenReverseAndSaveClaimRequest_V4(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenReverseAndSaveClaimRequest_V4(employeeLicenseIDString, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }


        /// <summary>
        /// Virtual, so a subclass can replace it. The five column-name strings tell the facade
        /// which columns of tableName hold the patient actor id, country, personal number, EU
        /// certificate and passport number.
        /// </summary>
        [WebMethodAttribute()]
        public virtual DataSet TandenCheckPatients_V5(int businessID, string orgNo, DataSet ds, string tableName,
                                        string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenCheckPatients_V5(employeeLicenseIDString, businessID, orgNo, ds, tableName,
                                        columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);

        }

        /// <summary>
        /// override24 is forwarded as given. Any effect it has on the check happens in the facade.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenCheckPatient_V5(int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenCheckPatient_V5(employeeLicenseIDString, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);

        }

        /// <summary>
        /// Forwards nineteen arguments. Both the employee identity string from the active user and
        /// the caller's integer employeeLicenseID are passed, and the facade receives them as
        /// separate arguments.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenValidateAndSaveClaimRequest_V5(int businessID, string organizationNumber, DataSet dsToValidate, String country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, Decimal claimAmount, FKClaimMode claimMode, Decimal atbAmount, bool preassessment)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateAndSaveClaimRequest_V5(employeeLicenseIDString, businessID, organizationNumber,
                                                          dsToValidate, country, displayedPersonalNo, euCertificate, passportNo,
                                                          employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// Virtual overload that takes only the actor list. Organisation number and business
        /// ActorID both come from the active business, and the facade expects actors, businessID,
        /// employee identity, organisation number and alwaysCheck in that order.
        /// </summary>
        [WebMethodAttribute()]
        public virtual void TandenCheckPatients_V5(List<int> actors, bool alwaysCheck)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            String organizationNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;
            int businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            d.TandenCheckPatients_V5(actors, businessID, employeeLicenseIDString, organizationNo, alwaysCheck);

        }

        /// <summary>
        /// dsToValidate is passed by ref. The returned ValidateClaimResponse4Type is the same type
        /// the TandenSaveClaimRequest_V5 overloads accept as claimResponseType.
        /// </summary>
        [WebMethodAttribute()]
        public ValidateClaimResponse4Type TandenValidateClaimRequest_V5(int businessID, string organizationNumber, ref DataSet dsToValidate, String country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateClaimRequest_V5(employeeLicenseIDString, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }
    }
}
