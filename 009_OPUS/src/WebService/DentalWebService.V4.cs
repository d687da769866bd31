/*
 * Exposes the version 4 dental registry operations as web methods on the partial DentalWebService
 * class, and hands each call to the OServer.Dental facade. Every method builds a new facade,
 * copies this service's LoginInfo onto it and forwards its arguments, so nothing is kept between
 * calls. Methods that talk to the registry also pass the active user's personal identity number,
 * and some pass the active business's actor ID or organisation number, all read from the
 * OpusGlobal singleton at call time. Results return as the facade gives them, and ref arguments
 * let the facade's changes to data sets, connections and transactions reach the caller.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Runtime.Serialization.Formatters.Soap;
using System.Runtime.Serialization.Formatters;

using OpusGlobal = OPUS.Global.OpusGlobal;

using Main = OPUS.Main;
using OBL = OPUS.BusinessLogic;
using OServer = OPUS.Server.Facade;

using DAL = OPUS.DataAccess;

using OData = OPUS.Data;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        #region V4

        #region Void

        #endregion

        #region DataSet

        /// <summary>
        /// The caller names the table and the five columns that hold each patient's actor ID,
        /// country, displayed personal number, EU certificate and passport number, and the facade
        /// reads the rows through those names. The method is virtual, so a subclass can replace
        /// this forwarding.
        /// </summary>
        [System.Web.Services.WebMethod]
        public virtual DataSet TandenCheckPatients_V4(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // A fresh facade per call means no facade state is shared between requests handled by
            // this class.
            OServer.Dental service = new OServer.Dental();
            // LoginInfo is assigned before the facade call below, so the forwarded request has
            // this service's login available.
            service.LoginInfo = this.LoginInfo;

            // The identity number comes from the process-wide active user, not from the caller, so
            // it reflects whoever is active when the call runs.
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenCheckPatients_V4(personalIdentityNumber, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// Checks a single patient, with the identity fields passed as separate values instead of
        /// dataset columns; override24 is forwarded unchanged.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenCheckPatient_V4(int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenCheckPatient_V4(personalIdentityNumber, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
        }

        /// <summary>
        /// Registers a patient from the given name, birth date and identity fields.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenRegisterPatient_V4(int businessID, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertficate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            // Unlike most forwards in this class, businessID goes first and the identity number
            // second, so the argument order must be kept when changing this call.
            return service.TandenRegisterPatient_V4(businessID, personalIdentityNumber, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }

        /// <summary>
        /// Submits a contract built from a single DataRow plus a list of diagnosis strings, and
        /// returns the Guid the facade produces for it.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Guid TandenSubmitDentalCareContract_V4(DataRow contractRow, List<string> diagnosisList, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // The business license ID is taken from the active business's actor ID, so callers
            // cannot submit on behalf of another business through this method.
            int businessLicenseID = OpusGlobal.Instance().ActiveBusiness.ActorID;

            return service.TandenSubmitDentalCareContract_V4(contractRow, diagnosisList, personalIdentityNumber, businessLicenseID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Only the data set is forwarded, with no identity number or business context added here.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenSaveDentalCareContract_V4(DataSet dsToSave)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenSaveDentalCareContract_V4(dsToSave);
        }

        /// <summary>
        /// Returns the Guid the facade produces for the connectivity test.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Guid TandenTestConnectivity_V4(int businessID, string organizationNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenTestConnectivity_V4(personalIdentityNumber, businessID, organizationNo);
        }

        /// <summary>
        /// The three TandenGetMessage_V4 overloads differ by the optional request ID and save flag.
        /// The two shorter ones return an Int32 from the facade, and the longest returns an
        /// FKResponseResultType.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Int32 TandenGetMessage_V4(int businessID, string organizationNo, string clinicID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenGetMessage_V4(personalIdentityNumber, businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Same as the three-argument overload, but narrowed to one request by its Guid.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Int32 TandenGetMessage_V4(int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenGetMessage_V4(personalIdentityNumber, businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// Fetches message from Tandvårdsregistret (Tandvdatafang v4)
        /// </summary>
        /// <param name="saveToDB">If true, message is saved to db. The result type fetched from db.</param>
        [System.Web.Services.WebMethod]
        public Main.FKResponseResultType TandenGetMessage_V4(int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            // Every argument, including saveToDB, is forwarded together with the active user's
            // identity number.
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenGetMessage_V4(personalIdentityNumber, businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// This group of response getters takes only a business ID and passes no identity number,
        /// so they read stored responses and do not call out with the user's identity.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenGetPreAssessmentClaimResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetPreAssessmentClaimResponse_V4(businessID);
        }

        /// <summary>
        /// Forwards the business ID only and returns the facade's data set of STB pre-assessment
        /// responses.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenGetPreAssessmentSTBResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetPreAssessmentSTBResponse_V4(businessID);
        }

        /// <summary>
        /// Returns the stored round-trip test responses for the business, paired with
        /// TandenTestRoundTrip_V4 further down.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenGetTestRoundTripResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetTestRoundTripResponse_V4(businessID);
        }

        /// <summary>
        /// Forwards the business ID only and returns the facade's error-response data set
        /// unchanged.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenGetErrorResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetErrorResponse_V4(businessID);
        }

        /// <summary>
        /// Forwards the business ID only and returns the facade's subscription response data set.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenGetSubscriptionDentalcareResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetSubscriptionDentalcareResponse_V4(businessID);
        }

        /// <summary>
        /// Forwards the business ID only; GetPaymentSpecificationByRequestID_V4 and ByMessageID_V4
        /// below fetch single specifications.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenGetPaymentSpecificationResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetPaymentSpecificationResponse_V4(businessID);
        }

        /// <summary>
        /// Takes both the response ID and the fakt ID and returns the facade's boolean result as
        /// is.
        /// </summary>
        [System.Web.Services.WebMethod]
        public bool ResetSeClaimMessageTreated_V4(int seFKResponseID, int faktID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.ResetSeClaimMessageTreated_V4(seFKResponseID, faktID);
        }

        /// <summary>
        /// The caller's edited data set goes to the facade, and the facade's returned data set is
        /// handed back.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet UpdateSePreDefDentalContract_V4(DataSet updatedDataSet)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.UpdateSePreDefDentalContract_V4(updatedDataSet);
        }

        /// <summary>
        /// Looks up a payment specification by the Guid of the request that produced it.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetPaymentSpecificationByRequestID_V4(Guid requestID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetPaymentSpecificationByRequestID_V4(requestID);
        }

        /// <summary>
        /// Looks up a payment specification by its integer message ID instead of the request Guid.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetPaymentSpecificationByMessageID_V4(int messageID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetPaymentSpecificationByMessageID_V4(messageID);
        }

        #endregion
        #region DataSet

        /// <summary>
        /// Returns the predefined dental contracts for one business ID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSePreDefDentalContractByBusinessID_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSePreDefDentalContractByBusinessID_V4(businessID);
        }
        #endregion V4
        #endregion
        /// <summary>
        /// Needs both the contract ID and the Guid of the message request, and forwards them in
        /// that order.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V4(int seDentalCareContractId, Guid messageGuid)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
        }

        /// <summary>
        /// Fetches a contract by its integer ID alone.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSeDentalCareContractByID_V4(int ID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSeDentalCareContractByID_V4(ID);
        }









        /// <summary>
        /// The IDs are passed as a list of strings together with fkActorID, so several contracts
        /// can be requested in one call.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetDentalConractInfoByID_V4(int fkActorID, List<string> ID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetDentalConractInfoByID_V4(fkActorID, ID);
        }

        /// <summary>
        /// Claim identifiers travel as strings alongside fkActorID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetClaimInvoiceInfoByID_V4(int fkActorID, List<string> claims)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetClaimInvoiceInfoByID_V4(fkActorID, claims);
        }

        /// <summary>
        /// Returns the integer fakt ID linked to a response message, as the facade resolves it.
        /// </summary>
        [System.Web.Services.WebMethod]
        public int GetFaktIDByFKResponseMessageID_V4(int SeFKResponseMessageID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetFaktIDByFKResponseMessageID_V4(SeFKResponseMessageID);
        }




        /// <summary>
        /// The caller supplies a data set with the name of its patient table and of the primary key
        /// column, and the facade uses these names to find the actors.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSeFKPatientByActors_V4(DataSet ds, string PatientTableName, string patientPK)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSeFKPatientByActors_V4(ds, PatientTableName, patientPK);
        }

        /// <summary>
        /// Looks up ATB data for a single actor ID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSeFKATBByActorID_V4(int actorID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSeFKATBByActorID_V4(actorID);
        }

        /// <summary>
        /// Returns the dental care contracts for one actor.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSeDentalCareContractByActorID_V4(int actorID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSeDentalCareContractByActorID_V4(actorID);
        }

        /// <summary>
        /// Returns the patient data for one actor.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSeFKPatientByActorID_V4(int actorID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSeFKPatientByActorID_V4(actorID);
        }

        /// <summary>
        /// Fetches one stored response message by its integer ID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSeFKResponseMessageByID_V4(int messageID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSeFKResponseMessageByID_V4(messageID);
        }


        /// <summary>
        /// Overload that checks a list of actor IDs. The organisation number and business ID come
        /// from the active business and the identity number from the active user, so the caller
        /// gives only the actors and the alwaysCheck flag.
        /// </summary>
        [System.Web.Services.WebMethod]
        public virtual void TandenCheckPatients_V4(List<int> actors, bool alwaysCheck)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            string orgno = OpusGlobal.Instance().ActiveBusiness.OrgNo;

            int businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;

            // The facade takes the actors first, then the business ID, identity number,
            // organisation number and flag, which is not the order used by the data set overload
            // above.
            service.TandenCheckPatients_V4(actors, businessID, personalIdentityNumber, orgno, alwaysCheck);
        }






        /// <summary>
        /// Creates a high-cost record from the given employee, business, customer and user IDs, two
        /// dates, text, state and amount; codeX is forwarded unchanged.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void TandenCreateSeTVR2008HighCostRecord_V4(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.TandenCreateSeTVR2008HighCostRecord_V4(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        /// <summary>
        /// Creates a start-treatment record with a single treatment date in place of the create and
        /// reference dates of the high-cost variant.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void TandenCreateSeTVR2008StartTreatmentRecord_V4(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.TandenCreateSeTVR2008StartTreatmentRecord_V4(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }






        /// <summary>
        /// The connection and transaction are passed by reference, so if the facade replaces either
        /// one, the caller's variables point to the new object after the call. The request Guids
        /// name the response messages to mark as handled.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void SaveHandledFKResponseMessages_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.SaveHandledFKResponseMessages_V4(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Replaces the claim ID string stored on one claim message and returns the facade's
        /// boolean result.
        /// </summary>
        [System.Web.Services.WebMethod]
        public bool UpdateClaimIDBySeClaimMessageID_V4(int SeClaimMessageID, string newClaimID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.UpdateClaimIDBySeClaimMessageID_V4(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// Takes a list of journal IDs and returns the facade's boolean result for the whole list.
        /// </summary>
        [System.Web.Services.WebMethod]
        public bool SetPatient100ByJournalID_V4(List<int> ID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.SetPatient100ByJournalID_V4(ID);
        }

        /// <summary>
        /// Deletes one contract message by its ID and passes back the facade's boolean.
        /// </summary>
        [System.Web.Services.WebMethod]
        public bool DeleteDentalContractMesssageByID_V4(int SeDentalCareContractMessageID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.DeleteDentalContractMesssageByID_V4(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Deletes one payment specification by its response message ID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public bool DeletePaymentSpecificationByID_V4(int SeFkResponseMessageID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.DeletePaymentSpecificationByID_V4(SeFkResponseMessageID);
        }

        /// <summary>
        /// All correction values are forwarded with the caller's connection and transaction by
        /// reference, so the update can run inside a transaction the caller owns.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void UpdateSeClaimMessageCorrection_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.UpdateSeClaimMessageCorrection_V4(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);  
        }

        /// <summary>
        /// The public name starts with a lowercase letter, while the facade method it calls is
        /// capitalised, so callers must use the lowercase form.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void updateSeDentalCareContractMessage_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            var service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.UpdateSeDentalCareContractMessage_V4(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Also lowercase. resetTreatments is forwarded with the updated data set inside the
        /// caller's transaction.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void updateSeClaimMessage_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            var service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.UpdateSeClaimMessage_V4(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Marks the listed contract message IDs inside the caller's connection and transaction.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void UpdateSeContractMessageTreated_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.UpdateSeContractMessageTreated_V4(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Works like the contract variant above, but takes a data set of claim messages instead of
        /// a list of IDs.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void UpdateSeClaimMessageTreated_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
           OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            service.UpdateSeClaimMessageTreated_V4(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Sets the active flag on one claim message inside the caller's transaction.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void UpdateSeClaimMessageActive_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            service.UpdateSeClaimMessageActive_V4(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        
        }

        /// <summary>
        /// Passes the patient ID with two record message values, the first for start of treatment
        /// and the second for high cost, in that order.
        /// </summary>
        [System.Web.Services.WebMethod]
        public void UpdateSeFkPatientActorRecordMessage_V4(int patientID, Main.RecordMessageType recordMessageStartTreatment, Main.RecordMessageType recordMessageHighCost)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            service.UpdateSeFkPatientActorRecordMessage_V4(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }       

        /// <summary>
        /// Processes claim responses for a business and clinic; the overload below narrows this to
        /// one request Guid.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet ProcessClaimResponses_V4(int businessID, string clinicID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.ProcessClaimResponses_V4(businessID, clinicID);
        }

        /// <summary>
        /// Same as the overload above, with the request Guid forwarded as well.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet ProcessClaimResponses_V4(int businessID, string clinicID, Guid requestID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.ProcessClaimResponses_V4(businessID, clinicID, requestID);
        }

        /// <summary>
        /// Starts a round-trip test for a clinic and dentist and returns the Guid the facade
        /// produces; TandenGetTestRoundTripResponse_V4 returns the stored responses.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Guid TandenTestRoundTrip_V4(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenTestRoundTrip_V4(personalIdentityNumber, businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// Forwards the business ID only and returns the facade's data set of submitted-claim
        /// responses.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenGetSubmitClaimResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetSubmitClaimResponse_V4(businessID);
        }

        /// <summary>
        /// Returns claim messages for a clinic given as a string ID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetClaimMessageByClinicID_V4(string clinicID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetClaimMessageByClinicID_V4(clinicID);
        }

        /// <summary>
        /// includeTreated is forwarded as given, together with the clinic ID and fkActorID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetClaimMessageInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetClaimMessageInfoByClinicID_V4(clinicID, fkActorID, includeTreated);
        }

        /// <summary>
        /// Same parameters as the claim variant above, for subscription information.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetSubscriptionInfoByClinicID_V4(string clinicID, int fkActorID, bool includeTreated)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated);
        }

        /// <summary>
        /// Fetches one claim message by its integer ID.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetClaimMessageByID_V4(int id)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetClaimMessageByID_V4(id);
        }

        /// <summary>
        /// Takes a list of record IDs, so several claim messages can be fetched in one call.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetClaimMessageByRecordID_V4(List<int> recordID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetClaimMessageByRecordID_V4(recordID);
        }

        /// <summary>
        /// Takes a record ID list, as the method above does.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet GetNewClaimMessageByRecordID_V4(List<int> recordID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetNewClaimMessageByRecordID_V4(recordID);
        }

        /// <summary>
        /// Here the clinic ID is an int and the patient ID a string, unlike the string clinic IDs
        /// in the other clinic methods. The facade's integer count is returned as is.
        /// </summary>
        [System.Web.Services.WebMethod]
        public int CountPreviousClaims_V4(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.CountPreviousClaims_V4(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// To fill table DentalExamination
        [System.Web.Services.WebMethod]
        public DataSet GetDentalExaminationById_V4(int ExaminationID)
        {
            // Forwards the examination ID and returns the facade's data set.
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetDentalExaminationById_V4(ExaminationID);
        }

        /// <summary>
        /// Counterpart of ProcessClaimResponses_V4 for dental care contract responses, with the
        /// same business and clinic arguments.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet ProcessDentalCareContractResponses_V4(int businessID, string clinicID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.ProcessDentalCareContractResponses_V4(businessID, clinicID);
        }

        /// <summary>
        /// Takes a contract row like TandenSubmitDentalCareContract_V4 but no diagnosis list, and
        /// likewise takes the business license ID from the active business.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Guid TandenModifyDentalCareContract_V4(DataRow contractRow, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            int businessLicenseID = OpusGlobal.Instance().ActiveBusiness.ActorID;

            return service.TandenModifyDentalCareContract_V4(contractRow, personalIdentityNumber, businessLicenseID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// The data set is passed by reference, so the facade's changes to it, or a replacement
        /// set, come back to the caller along with the returned Guid.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Guid TandenUpdateSubscription_V4(int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenUpdateSubscription_V4(personalIdentityNumber, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// The returned ValidateClaimResponse4Type is the type TandenSaveClaimRequest_V4 takes, so
        /// a validation result can be handed straight to a save. dsToValidate is by reference and
        /// may return changed.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataAccess.Dental.TandenV4.ValidateClaimResponse4Type TandenValidateClaimRequest_V4(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, Main.FKClaimMode claimMode)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenValidateClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// stbAmount is optional. A caller that passes only the first twelve arguments forwards
        /// stbAmount as 0, and one that passes 150 forwards 150.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, 
            DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType,
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            int customerTVRID,           
            string recordTextPatient,
            string recordTextTVR,
            int userID,
            decimal claimAmount,
            decimal atbAmount,
            bool preassessment,
            decimal stbAmount = 0)
        {
            // Every argument, including stbAmount, is forwarded in the order it was declared.
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

          return service.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// Shorter overload that forwards only the data set and the validation result, without the
        /// record texts, IDs or amounts.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Validation and saving run in one facade call. Claim mode, ATB amount and pre-assessment
        /// flag go with it, and the identity number is added from the active user.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenValidateAndSaveClaimRequest_V4(int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, Main.FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenValidateAndSaveClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// currentRow is forwarded with the data set, along with the active user's identity number.
        /// </summary>
        [System.Web.Services.WebMethod]
        public DataSet TandenSubmitAndSaveClaimRequest_V4(int businessID, string organizationNumber,
          int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate,
          string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenSubmitAndSaveClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, currentRow, dsToValidate,
                country, displayedPersonalNo, euCertificate, passportNo);

        }

        /// <summary>
        /// Sends a pre-assessment claim and returns the facade's Guid. The data set is by
        /// reference, so changes made during the request come back to the caller.
        /// </summary>
        [System.Web.Services.WebMethod]
        public Guid TandenPreAssessmentClaimRequest_V4(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenPreAssessmentClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
            
        }

        /// <summary>
        /// Like the claim pre-assessment above, but it also forwards a cause string and returns an
        /// int rather than a Guid.
        /// </summary>
        [System.Web.Services.WebMethod]
        public int TandenPreAssessmentSTBRequest_V4(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenPreAssessmentSTBRequest_V4(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }
    }
}
