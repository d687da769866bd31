/*
 * Exposes the dental claim, dental care contract, patient check and response message operations of
 * DentalWebService by forwarding every call to a new OPUS.Server.Facade.Dental object. Each method
 * does the same steps: create the facade, copy this service's LoginInfo into it, then call the
 * matching facade method and return whatever it returns. Many methods also read the active user's
 * personal identity number from the OpusGlobal singleton and pass it on. A few also take the
 * active business's actor ID and organization number from it instead of from arguments. Methods
 * taking SqlConnection and SqlTransaction by ref pass the caller's connection and transaction
 * through, so several updates can run in one transaction the caller controls. No fields are
 * declared here and no exception is caught, so facade errors reach the caller unchanged.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Collections.Generic;

using OPUS.Server.Facade;
using System.Data.SqlClient;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using System.Transactions;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        /// <summary>
        /// Passes the claim message ID and actor ID to the facade's V2 lookup and hands back the
        /// DataSet it returns without reading or changing it.
        /// </summary>
        public DataSet GetInvoicedClaimInfoByID_V2(int SeClaimMessageID, int fkActorID)
        {
            // A fresh facade per call means nothing carries over from an earlier call on this
            // service.
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            // LoginInfo is copied before the forwarding call so the facade already holds this
            // service's login info when its method runs; the same order is kept in every method
            // below.
            dental.LoginInfo = LoginInfo;
            DataSet ds = dental.GetInvoicedClaimInfoByID_V2(SeClaimMessageID, fkActorID);
            return ds;
        }

        /// <summary>
        /// Returns the facade's DateTime as is; nothing here handles a claim with no treatments, so
        /// whatever the facade returns or throws in that case reaches the caller.
        /// </summary>
        public DateTime GetLastTreatmentDate(int SeClaimMessageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetLastTreatmentDate(SeClaimMessageID);
        }

        /// <summary>
        /// The amount is not checked here, so zero or negative values reach the facade exactly as
        /// given, together with the request ID and patient actor ID.
        /// </summary>
        public void CorrectClaimAmountResult(Guid requestID, int patientActorID, decimal amount)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.CorrectClaimAmountResult(requestID, patientActorID, amount);
        }

        /// <summary>
        /// Returns the facade's count for the request ID; no caching, so each call asks the facade
        /// again.
        /// </summary>
        public int CountInvoiceByRequestID(Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.CountInvoiceByRequestID(requestID);
        }

        /// <summary>
        /// The includeTreatments flag is forwarded untouched; this wrapper adds nothing to the
        /// returned DataSet.
        /// </summary>
        public DataSet GetClaimMessageByRequestID(Guid requestID, bool includeTreatments)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByRequestID(requestID, includeTreatments);
        }

        /// <summary>
        /// Forwards the patient ID and returns the facade's count of that patient's unsubmitted
        /// contract messages.
        /// </summary>
        public int CountUnsubmittedDentalContractMsg(int PatientID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.CountUnsubmittedDentalContractMsg(PatientID);
        }

        /// <summary>
        /// Forwards the patient ID and both record message types in the same order, start-treatment
        /// first, then high-cost.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V3(int patientID, OPUS.Main.RecordMessageType recordMessageStartTreatment, OPUS.Main.RecordMessageType recordMessageHighCost)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            dental.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// Connection and transaction are passed by ref, so if the facade assigns new objects to
        /// them the caller's variables change too. This wrapper never opens, commits, rolls back or
        /// disposes either one, which stays with the caller.
        /// </summary>
        public void UpdateSeClaimMessageActive_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            dental.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// The updated DataSet goes through unchanged inside the caller's connection and
        /// transaction, so its changes commit or roll back with the other updates sharing that
        /// transaction.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// The ID list is forwarded as given; a null or empty list reaches the facade without any
        /// check here.
        /// </summary>
        public void UpdateSeContractMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Forwards to the facade's UpdateSeClaimMessage_V3, adding the resetTreatments flag and
        /// sharing the caller's ref connection and transaction.
        /// </summary>
        public void updateSeClaimMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateSeClaimMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Forwards to the facade's UpdateSeDentalCareContractMessage_V3 within the caller's ref
        /// connection and transaction.
        /// </summary>
        public void updateSeDentalCareContractMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateSeDentalCareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// All nine arguments are forwarded in the same positional order, so a change to the facade
        /// signature must keep the two IDs, the short correction type and setTreated lined up.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// Returns the facade's boolean result directly; nothing here turns a false into an
        /// exception or the reverse.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V3(int SeFkResponseMessageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }

        /// <summary>
        /// Forwards the contract message ID and returns the facade's boolean result unchanged.
        /// </summary>
        public bool DeleteDentalContractMesssageByID_V3(int SeDentalCareContractMessageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// The whole list of journal IDs goes in one facade call, and a single boolean comes back
        /// for all of them.
        /// </summary>
        public bool SetPatient100ByJournalID_V3(List<int> ID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.SetPatient100ByJournalID_V3(ID);
        }

        /// <summary>
        /// The new claim ID string is passed unchecked, so an empty or null value reaches the
        /// facade as given.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V3(int SeClaimMessageID, string newClaimID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// Records the given request IDs as handled inside the caller's transaction, so they count
        /// as handled only if the caller commits.
        /// </summary>
        public void SaveHandledFKResponseMessages_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Virtual so a derived service can replace it. The column name arguments tell the facade
        /// where to find patient actor ID, country, displayed personal number, EU certificate and
        /// passport number in the given table of ds.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V3(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            // Read at call time, so the number follows whoever is the active user in OpusGlobal
            // when the call is made rather than any argument.
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // The active user's number is placed first, ahead of the caller's business ID and
            // organization number.
            return dental.TandenCheckPatients_V3(personalIdentityNumber, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// The override24 flag and all identity fields are forwarded unchanged.
        /// </summary>
        public DataSet TandenCheckPatient_V3(int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenCheckPatient_V3(personalIdentityNumber, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
        }

        /// <summary>
        /// The euCertficate parameter is forwarded in the facade's euCertificate position, after
        /// displayedPersonalNo.
        /// </summary>
        public DataSet TandenRegisterPatient_V3(int businessID, string orgNo, string country, int actorID, string surname, string name, System.DateTime birthdate, string displayedPersonalNo, string euCertficate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // Here businessID comes before personalIdentityNumber, unlike the other Tanden calls
            // in this file; the int and string types keep a swap from compiling.
            return dental.TandenRegisterPatient_V3(businessID, personalIdentityNumber, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }

        /// <summary>
        /// dsToValidate is passed by ref through to the facade, so if the facade replaces the
        /// DataSet the caller's variable points at the new one afterward.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type TandenValidateClaimRequest_V3(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, OPUS.Main.FKClaimMode claimMode)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // The claim mode travels last, after the three identity document fields.
            return dental.TandenValidateClaimRequest_V3(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// Returns the Guid the facade produces for the pre-assessment request; the DataSet is by
        /// ref, as in validation.
        /// </summary>
        public System.Guid TandenPreAssessmentClaimRequest_V3(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenPreAssessmentClaimRequest_V3(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Same shape as the claim pre-assessment call but with an extra cause string; it returns
        /// an int instead of a Guid.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V3(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenPreAssessmentSTBRequest_V3(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        /// <summary>
        /// Takes no business ID argument; the business is whatever OpusGlobal reports as active
        /// when the call runs.
        /// </summary>
        public Guid TandenSubmitDentalCareContract_V3(DataRow contractRow, List<string> diagnosisList, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // For example, if the active business has actor ID 42, the facade receives 42 no
            // matter which contract row is passed.
            int businessActorID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            // The personal identity number and business actor ID are inserted after the diagnosis
            // list and before the country and identity document fields.
            return dental.TandenSubmitDentalCareContract_V3(contractRow, diagnosisList, personalIdentityNumber, businessActorID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// The subscription DataSet is by ref, so a replacement made by the facade reaches the
        /// caller.
        /// </summary>
        public Guid TandenUpdateSubscription_V3(int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenUpdateSubscription_V3(personalIdentityNumber, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Returns the DataSet the facade gives back after saving, which may differ from the one
        /// passed in.
        /// </summary>
        public System.Data.DataSet TandenSaveDentalCareContract_V3(System.Data.DataSet dsToSave)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenSaveDentalCareContract_V3(dsToSave);
        }

        /// <summary>
        /// Every argument, including codeX, passes unchanged; no user or business is read from
        /// OpusGlobal in this method.
        /// </summary>
        public void TandenCreateSeTVR2008StartTreatmentRecord_V3(int employeeLicenseID, int businessLicenseID, int customerID, int userID, System.DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.TandenCreateSeTVR2008StartTreatmentRecord_V3(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// Both dates, the state string and the amount are forwarded as given, with no check that
        /// the reference date relates to the create date.
        /// </summary>
        public void TandenCreateSeTVR2008HighCostRecord_V3(int employeeLicenseID, int businessLicenseID, int customerID, int userID, System.DateTime dtmCreateDate, System.DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            dental.TandenCreateSeTVR2008HighCostRecord_V3(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        /// <summary>
        /// stbAmount defaults to 0, so a caller passing only the first twelve arguments forwards an
        /// STB amount of 0.
        /// </summary>
        public System.Data.DataSet TandenSaveClaimRequest_V3(System.Data.DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            // The default is filled in at the call site, so changing it later only affects callers
            // once they are recompiled.
            return dental.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// Overload that sends only the DataSet and the validation response; the licence, customer,
        /// record text and amount arguments of the longer overload are not supplied here.
        /// </summary>
        public System.Data.DataSet TandenSaveClaimRequest_V3(System.Data.DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenSaveClaimRequest_V3(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// Validation and save happen in one facade call rather than via this file's separate
        /// validate and save methods. Here the DataSet is passed by value, so the caller keeps its
        /// own reference whatever the facade does with its parameter.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V3(int businessID, string organizationNumber, System.Data.DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, OPUS.Main.FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            // Nineteen arguments go in order, with the active user's number first and
            // preassessment last; no STB amount is passed.
            return dental.TandenValidateAndSaveClaimRequest_V3(personalIdentityNumber, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// currentRow is forwarded as an int; no range check against the DataSet's rows is made
        /// here.
        /// </summary>
        public System.Data.DataSet TandenSubmitAndSaveClaimRequest_V3(int businessID, string organizationNumber, int currentRow, System.Data.DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return dental.TandenSubmitAndSaveClaimRequest_V3(personalIdentityNumber, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Overload that takes only actor IDs and returns nothing. Business ID and organization
        /// number come from the active business instead of from arguments.
        /// </summary>
        public virtual void TandenCheckPatients_V3(System.Collections.Generic.List<int> actors)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            // Reads LoginInfo through base, so a LoginInfo redeclared in this class would not be
            // used here.
            dental.LoginInfo = base.LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            string orgNo = OpusGlobal.Instance().ActiveBusiness.OrgNo;
            int businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            // The order here is actors, business ID, personal identity number, then organization
            // number, unlike the DataSet overload where the personal number leads.
            dental.TandenCheckPatients_V3(actors, businessID, personalIdentityNumber, orgNo);
        }

        /// <summary>
        /// This overload takes a saveToDB flag and returns a FKResponseResultType, while the other
        /// two TandenGetMessage_V3 overloads return an int.
        /// </summary>
        public OPUS.Main.FKResponseResultType TandenGetMessage_V3(int businessID, string organizationNo, string clinicID, System.Guid requestID, bool saveToDB)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // The request ID and saveToDB flag go after the clinic ID, matching the facade's
            // parameter order.
            return dental.TandenGetMessage_V3(personalIdentityNumber, businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        /// <summary>
        /// Forwards the business ID only; the returned DataSet comes straight from the facade.
        /// </summary>
        public System.Data.DataSet TandenGetSubmitClaimResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetSubmitClaimResponse_V3(businessID);
        }

        /// <summary>
        /// Forwards the business ID and returns the facade's pre-assessment claim responses
        /// unchanged.
        /// </summary>
        public System.Data.DataSet TandenGetPreAssessmentClaimResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetPreAssessmentClaimResponse_V3(businessID);
        }

        /// <summary>
        /// Same pattern as the other response getters: business ID in, the facade's DataSet out.
        /// </summary>
        public System.Data.DataSet TandenGetPreAssessmentSTBResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetPreAssessmentSTBResponse_V3(businessID);
        }

        /// <summary>
        /// Returns the facade's error responses for the business unchanged.
        /// </summary>
        public System.Data.DataSet TandenGetErrorResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetErrorResponse_V3(businessID);
        }

        /// <summary>
        /// Forwards the business ID and returns the subscription responses the facade produces.
        /// </summary>
        public System.Data.DataSet TandenGetSubscriptionDentalcareResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetSubscriptionDentalcareResponse_V3(businessID);
        }

        /// <summary>
        /// Forwards the business ID and returns the payment specification responses from the
        /// facade.
        /// </summary>
        public System.Data.DataSet TandenGetPaymentSpecificationResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetPaymentSpecificationResponse_V3(businessID);
        }

        /// <summary>
        /// Takes the response ID and the faktID and returns the facade's boolean; no transaction
        /// argument, unlike the other treated-flag updates here.
        /// </summary>
        public bool ResetSeClaimMessageTreated_V3(int seFKResponseID, int faktID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ResetSeClaimMessageTreated_V3(seFKResponseID, faktID);
        }

        /// <summary>
        /// Returns the DataSet the facade gives back after the update, not necessarily the one
        /// passed in.
        /// </summary>
        public System.Data.DataSet UpdateSePreDefDentalContract_V3(System.Data.DataSet updatedDataSet)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.UpdateSePreDefDentalContract_V3(updatedDataSet);
        }

        /// <summary>
        /// Forwards the message ID and returns the facade's DataSet unchanged.
        /// </summary>
        public System.Data.DataSet GetSeFKResponseMessageByID_V3(int messageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeFKResponseMessageByID_V3(messageID);
        }

        /// <summary>
        /// Lookup by actor ID; an unknown ID produces whatever the facade returns, as nothing is
        /// checked here.
        /// </summary>
        public System.Data.DataSet GetSeFKPatientByActorID_V3(int actorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeFKPatientByActorID_V3(actorID);
        }

        /// <summary>
        /// Forwards the actor ID and returns the facade's dental care contract data unchanged.
        /// </summary>
        public System.Data.DataSet GetSeDentalCareContractByActorID_V3(int actorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeDentalCareContractByActorID_V3(actorID);
        }

        /// <summary>
        /// Forwards the actor ID and returns the facade's DataSet for it unchanged.
        /// </summary>
        public System.Data.DataSet GetSeFKATBByActorID_V3(int actorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeFKATBByActorID_V3(actorID);
        }

        /// <summary>
        /// The table name and key column name tell the facade which table and column in ds hold the
        /// patient keys.
        /// </summary>
        public System.Data.DataSet GetSeFKPatientByActors_V3(System.Data.DataSet ds, string PatientTableName, string patientPK)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
        }

        /// <summary>
        /// The clinic ID string is passed unchecked.
        /// </summary>
        public System.Data.DataSet GetClaimMessageByClinicID_V3(string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByClinicID_V3(clinicID);
        }

        /// <summary>
        /// includeTreated is forwarded, so the facade alone decides which rows that flag filters.
        /// </summary>
        public System.Data.DataSet GetClaimMessageInfoByClinicID_V3(string clinicID, int fkActorID, bool includeTreated)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
        }

        /// <summary>
        /// Forwards the clinic ID and actor ID and returns the facade's subscription info
        /// unchanged.
        /// </summary>
        public System.Data.DataSet GetSubscriptionInfoByClinicID_V3(string clinicID, int fkActorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetSubscriptionInfoByClinicID_V3(clinicID, fkActorID);
        }

        /// <summary>
        /// Lookup keyed by request Guid rather than by message ID as in
        /// GetPaymentSpecificationByMessageID_V3.
        /// </summary>
        public System.Data.DataSet GetPaymentSpecificationByRequestID_V3(System.Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByRequestID_V3(requestID);
        }

        /// <summary>
        /// Returns the facade's int result unchanged.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V3(int SeFKResponseMessageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
        }

        /// <summary>
        /// The claim ID list goes through in one call together with the actor ID.
        /// </summary>
        public DataSet GetClaimInvoiceInfoByID_V3(int fkActorID, List<string> claims)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
        }

        /// <summary>
        /// The ID strings are forwarded as a list together with the actor ID.
        /// </summary>
        public DataSet GetDentalConractInfoByID_V3(int fkActorID, List<string> ID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetDentalConractInfoByID_V3(fkActorID, ID);
        }

        /// <summary>
        /// Lookup keyed by message ID; GetPaymentSpecificationByRequestID_V3 above takes a Guid
        /// instead.
        /// </summary>
        public System.Data.DataSet GetPaymentSpecificationByMessageID_V3(int messageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByMessageID_V3(messageID);
        }

        /// <summary>
        /// Forwards the ID and returns the facade's claim message DataSet unchanged.
        /// </summary>
        public System.Data.DataSet GetClaimMessageByID_V3(int id)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByID_V3(id);
        }

        /// <summary>
        /// The whole record ID list goes through in one facade call.
        /// </summary>
        public System.Data.DataSet GetClaimMessageByRecordID_V3(List<int> recordID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetClaimMessageByRecordID_V3(recordID);
        }

        /// <summary>
        /// Takes the same record ID list as GetClaimMessageByRecordID_V3 but calls the facade's
        /// separate GetNewClaimMessageByRecordID_V3.
        /// </summary>
        public System.Data.DataSet GetNewClaimMessageByRecordID_V3(List<int> recordID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetNewClaimMessageByRecordID_V3(recordID);
        }

        /// <summary>
        /// All four filters, including onlyNonSubmitted, are forwarded unchanged and the facade's
        /// count is returned.
        /// </summary>
        public int CountPreviousClaims_V3(int ClinicID, string PatientID, System.DateTime date ,bool onlyNonSubmitted)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// <summary>
        /// Forwards business and clinic IDs and returns the DataSet the facade produces.
        /// </summary>
        public System.Data.DataSet ProcessDentalCareContractResponses_V3(int businessID, string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessDentalCareContractResponses_V3(businessID, clinicID);
        }

        /// <summary>
        /// Overload without a request ID; the three-argument version below adds one.
        /// </summary>
        public System.Data.DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessClaimResponses_V3(businessID, clinicID);
        }

        /// <summary>
        /// Forwards the business ID and returns the facade's round-trip responses unchanged.
        /// </summary>
        public System.Data.DataSet TandenGetTestRoundTripResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetTestRoundTripResponse_V3(businessID);
        }





        /// <summary>
        /// Overload with no request ID that returns the facade's int; it takes the active user's
        /// personal identity number like the request-ID overloads.
        /// </summary>
        public int TandenGetMessage_V3(int businessID, string organizationNo, string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenGetMessage_V3(personalIdentityNumber, businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// Adds a request ID but, unlike the five-argument overload, has no saveToDB flag and
        /// returns an int.
        /// </summary>
        public int TandenGetMessage_V3(int businessID, string organizationNo, string clinicID, System.Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenGetMessage_V3(personalIdentityNumber, businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// Overload that adds a request ID to the business and clinic IDs.
        /// </summary>
        public System.Data.DataSet ProcessClaimResponses_V3(int businessID, string clinicID, System.Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessClaimResponses_V3(businessID, clinicID, requestID);
        }

        /// <summary>
        /// Returns the Guid the facade produces; the dentist ID string goes last, after the clinic
        /// ID.
        /// </summary>
        public System.Guid TandenTestRoundTrip_V3(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestRoundTrip_V3(personalIdentityNumber, businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// Needs only the business ID and organization number besides the active user's personal
        /// identity number, and returns the facade's Guid.
        /// </summary>
        public System.Guid TandenTestConnectivity_V3(int businessID, string organizationNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestConnectivity_V3(personalIdentityNumber, businessID, organizationNo);
        }
    }
}
