/*
 * Passes dental claim, patient check, care contract, subscription, message and
 * payment-specification operations on the Dental class through to a TandenFacade. Each public
 * method creates a new TandenFacade, copies this instance's LoginInfo onto it, hands on its
 * arguments unchanged and returns whatever that facade returns. This file keeps no state of its
 * own; only LoginInfo is carried into each call. Methods that take a SqlConnection and
 * SqlTransaction by ref pass them on by ref, so the work joins the caller's transaction. A few
 * methods pick a TandenFacade overload or fill in fixed arguments, as the two
 * payment-specification lookups do.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Rallavik.BusinessLogic;
using OPUS.Main;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV6;
using System.Xml.Xsl;
using System.Xml.XPath;
using System.Web.Services.Protocols;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
	public partial class Dental : Base
    {

		/// <summary>
		/// Uses a TandenFacade that lives only for this call. LoginInfo is assigned before the
		/// forwarded call so that the call runs with this Dental instance's login; if that
		/// assignment is dropped, the new facade is called without it.
		/// </summary>
		public DataSet GetSeFKPatientByActorID_V6(int actorID){
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSeFKPatientByActorID_V6(actorID); 
		}

		/// <summary>
		/// Same pattern as the patient lookup and keyed by the same actor ID, but it forwards to
		/// the contract query, so the DataSet comes from a different TandenFacade method.
		/// </summary>
		public DataSet GetSeDentalCareContractByActorID_V6(int actorID){
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSeDentalCareContractByActorID_V6(actorID); 
		}






















































		/// <summary>
		/// The connection and transaction are passed by ref, so the update runs on the caller's
		/// open transaction, and any reassignment the callee makes is seen by the caller. This
		/// method does not open, commit or roll back anything. The callee is spelled
		/// UpdateSeDentalcareContractMessage_V6 with a lower-case c, which matters when searching
		/// for it.
		/// </summary>
		public void UpdateSeDentalCareContractMessage_V6(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{

			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			tandenFacade.UpdateSeDentalcareContractMessage_V6(ref sqlConn, ref sqlTransaction, updatedDataSet);
		}

        /// <summary>
        /// All correction values go through positionally in the same order. Several are ints with
        /// similar names (correctionPATDR_ID, correctionFKDR_ID), so a swapped pair would still
        /// compile; keep the order matched to the callee's signature. The call shares the caller's
        /// connection and transaction by ref, like the contract-message update.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V6(ref System.Data.SqlClient.SqlConnection sqlConn, 
            ref System.Data.SqlClient.SqlTransaction sqlTransaction, int seClaimMessageID, 
                bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, 
                int correctionFKDR_ID, Int16 correctionType, bool setTreated)

        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            tandenFacade.UpdateSeClaimMessageCorrection_V6(ref sqlConn, ref sqlTransaction, seClaimMessageID, 
                correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// The list reference is handed over, not copied, so the callee sees the caller's list as
        /// it is at call time. The bool comes straight from TandenFacade.
        /// </summary>
        public bool SetPatient100ByJournalID_V6(List<int> ID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.SetPatient100ByJournalID_V6(ID);
        }

        /// <summary>
        /// Returns the callee's bool unchanged. newClaimID is a string, so any formatting rules for
        /// it are left to TandenFacade.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V6(int SeClaimMessageID, string newClaimID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.UpdateClaimIDBySeClaimMessageID_V6(SeClaimMessageID, newClaimID);
        }

        public bool DeletePaymentSpecificationByID_V6(int SeFKResponseMessageID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.DeletePaymentSpecificationByID_V6(SeFKResponseMessageID);
        }

        /// <summary>
        /// The triple s in "Messsage" appears both here and in the TandenFacade method, so both
        /// names must change together.
        /// </summary>
        public bool DeleteDentalContractMesssageByID_V6(int SeDentalCareContractMessageID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.DeleteDentalContractMesssageByID_V6(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// The Guid list and the ref connection and transaction pass through together, so marking
        /// responses as handled can be committed or rolled back with the rest of the caller's
        /// transaction.
        /// </summary>
        public void SaveHandledFKResponseMessages_V6(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            tandenFacade.SaveHandledFKResponseMessages_V6(ref sqlConn, ref sqlTransaction, requestID);
        }

		 /// <summary>
		 /// certExpireDate and certificateInfo are ref, so whatever GetCertificateInfo_V6 assigns
		 /// to them reaches the caller together with the bool result. The public name carries a
		 /// Tanden prefix that the callee lacks.
		 /// </summary>
		 public bool TandenGetCertificateInfo_V6(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
		 {
			 TandenFacade tandenFacade = new TandenFacade();
			 tandenFacade.LoginInfo = LoginInfo;
			 return tandenFacade.GetCertificateInfo_V6(businessActorID, orgNo, ref certExpireDate, ref certificateInfo); 
		 }

		/// <summary>
		/// Virtual, so a subclass can replace the batch check. After businessID every argument is
		/// passed by name, so each column-name string lands on the same-named callee parameter
		/// whatever its position. Renaming a callee parameter breaks compilation here rather than
		/// silently shifting values.
		/// </summary>
		public virtual DataSet TandenCheckPatients_V6(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenCheckPatients_V6(strUserSSN, businessID, clinicID: clinicID, orgNo: orgNo, ds: ds, tableName: tableName, columnNamePatientActorID: columnNamePatientActorID, columnNameCountry: columnNameCountry, columnNameDisplayedPersonalNo: columnNameDisplayedPersonalNo, columnNameEuCertificate: columnNameEuCertificate, columnNamePassportNo: columnNamePassportNo); 
		}

		/// <summary>
		/// Single-patient form of the check. The identity fields and override34 are passed
		/// positionally, so their order must match TandenCheckPatient_V6.
		/// </summary>
		public DataSet TandenCheckPatient_V6(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenCheckPatient_V6(strUserSSN, businessID, clinicID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34); 
		}

		/// <summary>
		/// businessID comes before strUserSSN here, which is the reverse of the patient-check
		/// methods. Callers switching between them must not carry the argument order across.
		/// </summary>
		public DataSet TandenRegisterPatient_V6(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenRegisterPatient_V6(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo); 
		}



		/// <summary>
		/// Returns the Guid produced by TandenSubmitDentalcareContract_V6 (lower-case c). The
		/// DataRow and the diagnosis list are passed by reference, not copied.
		/// </summary>
		public Guid TandenSubmitDentalCareContract_V6(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, 
		                                              string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenSubmitDentalcareContract_V6(contractRow, diagnosisList, strUserSSN, businessID, 
			                                                      country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// Unlike the submit call, this one takes no diagnosis list; the contract row and the
		/// patient identity fields are all it forwards.
		/// </summary>
		public Guid TandenModifyDentalCareContract_V6(DataRow contractRow, string strUserSSN, int businessID, 
		                                              string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenModifyDentalCareContract_V6(contractRow, strUserSSN, businessID, 
			                                                      country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// ds is ref, so if TandenUpdateSubscription_V6 assigns a new DataSet, the caller's
		/// variable points at it afterwards. The Guid result is returned separately.
		/// </summary>
		public Guid TandenUpdateSubscription_V6(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds,
		                                        string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenUpdateSubscription_V6(strUserSSN, businessID, organizationNumber, ref ds, 
			                                                country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// The public name has a Tanden prefix but forwards to SaveDentalCareContract_V6, whose
		/// DataSet is returned as is.
		/// </summary>
		public DataSet TandenSaveDentalCareContract_V6(DataSet dsToSave)
		{

			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.SaveDentalCareContract_V6(dsToSave);
		}

        /// <summary>
        /// Forwards to CreateSeTVR2008StartTreatmentRecord_V6 without the Tanden prefix. Nothing is
        /// returned, so any failure can only reach the caller as an exception from the callee.
        /// </summary>
        public void TandenCreateSeTVR2008StartTreatmentRecord_V6(int employeeLicenseID, int businessLicenseID, 
			int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
			tandenFacade.CreateSeTVR2008StartTreatmentRecord_V6(employeeLicenseID, businessLicenseID, customerID, 
                userID, dtmStartTreatmentDate, recordText, codeX);
        }

        /// <summary>
        /// dtmCreateDate and dtmReferenceDate are adjacent DateTime parameters, so swapping them
        /// compiles silently; keep them in the callee's order. The same applies to recordText and
        /// state, which are both strings.
        /// </summary>
        public void TandenCreateSeTVR2008HighCostRecord_V6(int employeeLicenseID, int businessLicenseID, 
			int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, 
                string recordText, string state, decimal amount, int codeX)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
			tandenFacade.CreateSeTVR2008HighCostRecord_V6(employeeLicenseID, businessLicenseID, customerID, 
				userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

		/// <summary>
		/// Nineteen arguments pass positionally in the callee's order. claimAmount and atbAmount
		/// are both decimal with claimMode between them, and the four license and customer IDs are
		/// all ints, so reordering any of them compiles without error.
		/// </summary>
		public DataSet TandenValidateAndSaveClaimRequest_V6(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate, 
			string country, string displayedPersonalNo, string euCertificate, string passportNo, 
			int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, 
			int userID,	decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenValidateAndSaveClaimRequest_V6(strUserSSN, businessID, organizationNumber, dsToValidate, country, 
				displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, 
				userID,	claimAmount, claimMode, atbAmount, preassessment);
		}

		/// <summary>
		/// currentRow and dsToValidate are passed by value here, unlike the validate and
		/// pre-assessment calls that take the DataSet by ref. A replacement DataSet made inside the
		/// callee therefore reaches the caller only through the return value.
		/// </summary>
		public DataSet TandenSubmitAndSaveClaimRequest_V6(string strUserSSN, int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, 
			string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenSubmitAndSaveClaimRequest_V6(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate, 
				country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// Returns the Guid produced by TandenTestRoundTrip_V6; its matching response can be read
		/// through TandenGetTestRoundTripResponse_V6.
		/// </summary>
		public Guid TandenTestRoundTrip_V6(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenTestRoundTrip_V6(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
		}

		public Guid TandenTestConnectivity_V6(string strUserSSN, int businessID, string organizationNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenTestConnectivity_V6(strUserSSN, businessID, organizationNo);
		}

		/// <summary>
		/// This overload differs from the DataSet overload by its parameter list and returns
		/// nothing. It forwards to CheckPatients_V6, and its string order is clinicID, userSSN,
		/// orgNo, whereas the other check methods put the user SSN first.
		/// </summary>
		public virtual void TandenCheckPatients_V6(List<int> actors, int businessID, string clinicID, string userSSN, string orgNo, bool alwaysCheck)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			tandenFacade.CheckPatients_V6(actors, businessID, clinicID, userSSN, orgNo, alwaysCheck);
		}

		/// <summary>
		/// This and the next two overloads are told apart by argument count. The five-argument form
		/// adds a requestID and still returns Int32; the six-argument form adds saveToDB and
		/// returns FKResponseResultType instead.
		/// </summary>
		public Int32 TandenGetMessage_V6(string strUserSSN, int businessID, string organizationNumber, string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenGetMessage_V6(strUserSSN, businessID, organizationNumber, clinicID);
		}

		public Int32 TandenGetMessage_V6(string strUserSSN, int businessID, string organizationNumber, string clinicID, System.Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenGetMessage_V6(strUserSSN, businessID, organizationNumber, clinicID, requestID);
		}

		/// <summary>
		/// saveToDB is forwarded unchanged together with requestID to the matching six-argument
		/// TandenFacade overload.
		/// </summary>
		public FKResponseResultType TandenGetMessage_V6(string strUserSSN, int businessID, string organizationNumber, string clinicID, System.Guid requestID, bool saveToDB)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenGetMessage_V6(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);
		}

		/// <summary>
		/// This and the following response getters each take only businessID and return the DataSet
		/// from the same-named TandenFacade method without the Tanden prefix.
		/// </summary>
		public DataSet TandenGetSubmitClaimResponse_V6(int businessID){ 
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSubmitClaimResponse_V6(businessID);
		}

		public DataSet TandenGetPreAssessmentClaimResponse_V6(int businessID){ 
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetPreAssessmentClaimResponse_V6(businessID);
		}

		public DataSet TandenGetPreAssessmentSTBResponse_V6(int businessID){ 
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetPreAssessmentSTBResponse_V6(businessID);
		}

		public DataSet TandenGetTestRoundTripResponse_V6(int businessID){ 
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetTestRoundTripResponse_V6(businessID);
		}

		public DataSet TandenGetErrorResponse_V6(int businessID){ 
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetErrorResponse_V6(businessID);
		}

		/// <summary>
		/// Differs from its siblings: the public name says SubscriptionDentalcare, but it forwards
		/// to GetSubscriptionDentalCareNotificationResponse_V6.
		/// </summary>
		public DataSet TandenGetSubscriptionDentalcareResponse_V6(int businessID){ 
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSubscriptionDentalCareNotificationResponse_V6(businessID);
		}

		public DataSet TandenGetPaymentSpecificationResponse_V6(int businessID){ 
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetPaymentSpecificationResponse_V6(businessID);
		}

		/// <summary>
		/// Both IDs pass positionally as ints, so seFKResponseID and faktID must not be swapped.
		/// The bool result is returned unchanged.
		/// </summary>
		public bool ResetSeClaimMessageTreated_V6(int seFKResponseID, int faktID){
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.ResetSeClaimMessageTreated_V6(seFKResponseID, faktID);
		}

		public DataSet UpdateSePreDefDentalContract_V6(DataSet updatedDataSet){
            TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.UpdateSePreDefDentalContract_V6(updatedDataSet);
		}

        public DataSet GetClaimMessageByClinicID_V6(string clinicID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetClaimMessageByClinicID_V6(clinicID);
        }

        /// <summary>
        /// fkActorID and includeTreated pass through unchanged with the clinic ID.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID_V6(string clinicID, int fkActorID, bool includeTreated)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetClaimMessageInfoByClinicID_V6(clinicID, fkActorID, includeTreated);
        }

        /// <summary>
        /// includeInactiveContracts defaults to false, and this method always forwards it
        /// explicitly, so callers that omit it reach TandenFacade with false.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V6(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetSubscriptionInfoByClinicID_V6(clinicID, fkActorID, includeTreated, includeInactiveContracts);
        }

        /// <summary>
        /// Shares GetPaymentSpecificationByID_V6 with the message-ID lookup. Here the Guid slot
        /// carries requestID and the int slot gets -1; for example, a request ID g becomes the call
        /// (g, -1).
        /// </summary>
        public DataSet GetPaymentSpecificationByRequestID_V6(Guid requestID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetPaymentSpecificationByID_V6(requestID, -1);
        }

        /// <summary>
        /// Mirror of the request-ID lookup: the Guid slot gets Guid.Empty and the int slot carries
        /// messageID. For example, 42 becomes the call (Guid.Empty, 42).
        /// </summary>
        public DataSet GetPaymentSpecificationByMessageID_V6(int messageID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetPaymentSpecificationByID_V6(Guid.Empty, messageID);
        }

        public DataSet GetClaimMessageByID_V6(int id)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetClaimMessageByID_V6(id);
        }

        /// <summary>
        /// This and GetNewClaimMessageByRecordID_V6 take the same list of record IDs but forward to
        /// different TandenFacade queries. The list is passed by reference.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V6(List<int> recordID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetClaimMessageByRecordID_V6(recordID);
        }

        public DataSet GetNewClaimMessageByRecordID_V6(List<int> recordID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetNewClaimMessageByRecordID_V6(recordID);
        }

        /// <summary>
        /// ClinicID is an int here, whereas the other clinic-based methods take the clinic ID as a
        /// string, so the two cannot be passed to each other without conversion.
        /// </summary>
        public int CountPreviousClaims_V6(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.CountPreviousClaims_V6(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// <summary>
        /// Overloaded with a three-argument form that adds a requestID. Which TandenFacade overload
        /// runs depends only on whether a Guid is supplied.
        /// </summary>
        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.ProcessClaimResponses_V6(businessID, clinicID);
        }

        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID, Guid requestID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.ProcessClaimResponses_V6(businessID, clinicID, requestID);
        }

        public DataSet ProcessDentalCareContractResponses_V6(int businessID, string clinicID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.ProcessDentalCareContractResponses_V6(businessID, clinicID);
        }

        public DataSet GetDentalExaminationById_V6(int ExaminationID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetDentalExaminationById_V6(ExaminationID);
        }

        public DataSet GetSePreDefDentalContractByBusinessID_V6(int businessID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetSePreDefDentalContractByBusinessID_V6(businessID);
        }

		 /// <summary>
		 /// dsToValidate is ref, so changes or a replacement made during validation reach the
		 /// caller. The ValidateClaimResponse4Type it returns is the type that both
		 /// TandenSaveClaimRequest_V6 overloads accept.
		 /// </summary>
		 public ValidateClaimResponse4Type TandenValidateClaimRequest_V6(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate,
		                                                                string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
		 {
			 TandenFacade tandenFacade = new TandenFacade();
			 tandenFacade.LoginInfo = LoginInfo;
			 return tandenFacade.TandenValidateClaimRequest_V6(strUserSSN, businessID, organizationNumber, ref dsToValidate, 
			                                                   country, displayedPersonalNo, euCertificate, passportNo, claimMode);
			 
		 }

		/// <summary>
		/// stbAmount defaults to 0 and is always forwarded explicitly, so callers that omit it send
		/// 0 to SaveClaimRequest_V6. The decimal amounts claimAmount and atbAmount sit apart in the
		/// list, so keep their order.
		/// </summary>
		public DataSet TandenSaveClaimRequest_V6(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType, 
			int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, 
			string recordTextPatient, string recordTextTVR, int userID, 
            decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
		{

			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.SaveClaimRequest_V6(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID,
		        customerTVRID, recordTextPatient, recordTextTVR, userID,
                claimAmount, atbAmount, preassessment, stbAmount);
		}

		/// <summary>
		/// Short overload that forwards only the DataSet and the validation response to the
		/// two-argument SaveClaimRequest_V6. None of the license, record-text or amount values are
		/// supplied.
		/// </summary>
		public DataSet TandenSaveClaimRequest_V6(DataSet dsToValidate, ValidateClaimResponse4Type claimResponseType)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.SaveClaimRequest_V6(dsToValidate, claimResponseType);
		}

        /// <summary>
        /// The byte array and the certificate object are passed by reference, not copied. endflag,
        /// transactionid and requestId go through unchanged with the other values, and the callee's
        /// ReceiptType is returned.
        /// </summary>
        public ReceiptType FileSendAttachment_V6(int businessID, string clinicId, string orgNumber, string userId,
                                   string filename, string contentType, byte[] base64Content, string externalId,
                                   string transactionid, bool endflag,
            Guid requestId, X509Certificate2 cert)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.FileSendAttachment_V6(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

		/// <summary>
		/// Returns Int32, unlike the pre-assessment claim request that returns a Guid. It also
		/// takes a cause string, and dsToValidate is ref, so a replaced DataSet comes back to the
		/// caller.
		/// </summary>
		public Int32 TandenPreAssessmentSTBRequest_V6(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate,
		                                              string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenPreAssessmentSTBRequest_V6(strUserSSN, businessID, organizationNumber, ref dsToValidate,
			                                                     country, displayedPersonalNo, euCertificate, passportNo, cause);
		}

		/// <summary>
		/// Same arguments as the STB pre-assessment apart from cause, but it returns the Guid from
		/// TandenPreAssessmentClaimRequest_V6. dsToValidate is ref, so the caller sees any DataSet
		/// the callee assigns.
		/// </summary>
		public Guid TandenPreAssessmentClaimRequest_V6(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate,
		                                               string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenPreAssessmentClaimRequest_V6(strUserSSN, businessID, organizationNumber, ref dsToValidate,
			                                                       country, displayedPersonalNo, euCertificate, passportNo);
		}
    }
}
