using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Xml.Schema;

using OPUS.DataAccess.Dental;

namespace OPUS.Server.Facade
{
	public partial class Dental : OPUS.Server.Facade.Base
	{
		#region Public Functions
		/// <summary>
		/// Each call builds a fresh TandenFacade and copies this LoginInfo onto it before
		/// delegating, so the data layer always acts under the caller's login; skipping the
		/// assignment would run the call without it.
		/// </summary>
		public void CorrectClaimAmountResult(Guid requestID, int patientActorID, decimal amount)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.CorrectClaimAmountResult(requestID, patientActorID, amount);
		}

		/// <summary>
		/// Pure pass-through; the count comes from the data layer for the given request id.
		/// </summary>
		public int CountInvoiceByRequestID(Guid requestID)
		{	
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.CountInvoiceByRequestID(requestID);
		}
		
		public DataSet GetClaimMessageByRequestID(Guid requestID, bool includeTreatments)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByRequestID(requestID, includeTreatments);
		}
		#endregion
	

		//V3

		#region CASSConnect_V3 Functions
		public int CountUnsubmittedDentalContractMsg(int patientID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.CountUnsubmittedDentalContractMsg(patientID);
		}


		/// <summary>
		/// Both record message types are passed through unchanged for the one patient id.
		/// </summary>
		public void UpdateSeFkPatientActorRecordMessage_V3(int patientID, OPUS.Main.RecordMessageType recordMessageStartTreatment, OPUS.Main.RecordMessageType recordMessageHighCost)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
		}

		/// <summary>
		/// The connection and transaction are passed by ref so the data layer can open or replace
		/// them and the caller sees the result; the caller owns commit, rollback and disposal.
		/// </summary>
		public void UpdateSeClaimMessageActive_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
		}

		/// <summary>
		/// Runs inside the caller's connection and transaction, so the treated flags become
		/// permanent only when the caller commits.
		/// </summary>
		public void UpdateSeClaimMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
		}
		/// <summary>
		/// The id list is handed on as given; what an empty list does is decided in the data layer.
		/// </summary>
		public void UpdateSeContractMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
		}
		/// <summary>
		/// resetTreatments is forwarded unchanged; the caller's transaction decides whether the
		/// update is kept.
		/// </summary>
		public void UpdateSeClaimMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
		}
		/// <summary>
		/// This facade name uses "DentalCare" while the data layer method is spelled "Dentalcare";
		/// renaming either side must keep this mapping.
		/// </summary>
		public void UpdateSeDentalCareContractMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
		}


		/// <summary>
		/// All correction fields are forwarded in this order; the ids, amount and type must match
		/// the data layer signature position by position.
		/// </summary>
		public void UpdateSeClaimMessageCorrection_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
		}
		/// <summary>
		/// Takes a list of journal ids and returns the data layer's success flag unchanged.
		/// </summary>
		public bool SetPatient100ByJournalID_V3(List<int> ID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.SetPatient100ByJournalID_V3(ID);
		}
		public bool UpdateClaimIDBySeClaimMessageID_V3(int SeClaimMessageID, string newClaimID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
		}
		
		public bool DeletePaymentSpecificationByID_V3(int SeFKResponseMessageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.DeletePaymentSpecificationByID_V3(SeFKResponseMessageID);
		}
		public bool DeleteDentalContractMesssageByID_V3(int SeDentalCareContractMessageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
		}
		/// <summary>
		/// Takes a list of request ids and saves the handled response messages within the caller's
		/// transaction.
		/// </summary>
		public void SaveHandledFKResponseMessages_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
		}
		#endregion

		#region Dental Functions V3

		/// <summary>
		/// Polls the webservice for certificate information
		/// </summary>
		/// <param name="businessActorID">Clinic Actor id the certificate is associated with</param>
		/// <param name="orgNo">Organization number</param>
		/// <param name="certExpireDate">Certificate expire date</param>
		/// <param name="certificateInfo">Certificate xml</param>
		public bool TandenGetCertificateInfo_V3(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetCertificateInfo_V3(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
		}



		/// <summary>
		/// Virtual so a derived facade can replace the batch check. The column name arguments tell
		/// the data layer which columns of tableName in ds hold each patient field.
		/// </summary>
		public virtual DataSet TandenCheckPatients_V3(string strUserSSN, int businessID, string orgNo, DataSet ds, String tableName, String columnNamePatientActorID, String columnNameCountry, String columnNameDisplayedPersonalNo, String columnNameEuCertificate, String columnNamePassportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenCheckPatients_V3(strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
		}

		/// <summary>
		/// Checks a selected patient at Tandvårds- och tandvårdsstödsregistret
		/// </summary>
		/// <param name="strUserSSN">User's social security number</param>
		/// <param name="businessID">Clinic Actor id</param>
		/// <param name="orgNo">Clinic organization number</param>
		/// <param name="patientActorID">Patient Actor id</param>
		/// <param name="displayedPersonalNo">Patient personal number</param>
		/// <param name="country">Patient country</param>
		/// <param name="euCertificate">Patient Eu certificate</param>
		/// <param name="passportNo">Patient passport number</param>
		/// <param name="override34">Override rule 34</param>
		public DataSet TandenCheckPatient_V3(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenCheckPatient_V3(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
		}

		/// <summary>
		/// Argument order here differs from the check methods: businessID comes before strUserSSN.
		/// Callers must keep this order.
		/// </summary>
		public DataSet TandenRegisterPatient_V3(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenRegisterPatient_V3(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// Send ClaimRequest to TVR
		/// </summary>
		/// <param name="strUserSSN">Dentist social security number</param>
		/// <param name="businessID">Clinic fk_ah_actor_business</param>
		/// <param name="organizationNumber">Clinic ah_buisness.orgNo</param>
		/// <param name="dsToValidate">DataSet with claims inforamtion</param>
        public OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type TandenValidateClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, OPUS.Main.FKClaimMode claimMode)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenValidateClaimRequest_V3(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
		}

		/// <summary>
		/// Send ClaimRequest to TVR
		/// </summary>
		/// <param name="strUserSSN">Dentist social security number</param>
		/// <param name="businessID">Clinic fk_ah_actor_business</param>
		/// <param name="organizationNumber">Clinic ah_buisness.orgNo</param>
		/// <param name="dsToValidate">DataSet with claims inforamtion</param>
		public Guid TandenPreAssessmentClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenPreAssessmentClaimRequest_V3(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// Send ClaimRequest to TVR
		/// </summary>
		/// <param name="strUserSSN">Dentist social security number</param>
		/// <param name="businessID">Clinic fk_ah_actor_business</param>
		/// <param name="organizationNumber">Clinic ah_buisness.orgNo</param>
		/// <param name="dsToValidate">DataSet with claims inforamtion</param>
		public int TandenPreAssessmentSTBRequest_V3(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenPreAssessmentSTBRequest_V3(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
		}

		/// <summary>
		/// The contract comes as a single DataRow plus a separate diagnosis list; no organization
		/// number is passed, unlike the claim methods.
		/// </summary>
		public Guid TandenSubmitDentalCareContract_V3(DataRow contractRow, List<String> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenSubmitDentalcareContract_V3(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// ds is ref so changes made by the data layer reach the caller.
		/// </summary>
		public Guid TandenUpdateSubscription_V3(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenUpdateSubscription_V3(strUserSSN, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
		}

		public DataSet TandenSaveDentalCareContract_V3(DataSet dsToSave)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.SaveDentalCareContract_V3(dsToSave);
		}

		/// <summary>
		/// codeX is passed through as given; its meaning is defined in the data layer.
		/// </summary>
		public void TandenCreateSeTVR2008StartTreatmentRecord_V3(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.CreateSeTVR2008StartTreatmentRecord_V3(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
		}

		public void TandenCreateSeTVR2008HighCostRecord_V3(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.CreateSeTVR2008HighCostRecord_V3(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
		}

		/// <summary>
		/// stbAmount defaults to 0, so callers that have no STB amount can leave it out; the
		/// default is fixed into the caller at compile time.
		/// </summary>
		public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.SaveClaimRequest_V3(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
		}

		/// <summary>
		/// Takes predefined validation response and saves it as a ClaimMessage.
		/// </summary>
		public DataSet TandenSaveClaimRequest_V3(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type claimResponseType)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.SaveClaimRequest_V3(dsToValidate, claimResponseType);
		}

        /// <summary>
        /// dsToValidate is passed by value here, unlike TandenValidateClaimRequest_V3, so a
        /// replaced DataSet never reaches the caller; only changes to the same instance do.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, OPUS.Main.FKClaimMode claimMode, decimal atbAmount, bool preassessment)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenValidateAndSaveClaimRequest_V3(strUserSSN, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
		}

		/// <summary>
		/// currentRow is forwarded as given; it is not checked against the rows in dsToValidate
		/// here.
		/// </summary>
		public DataSet TandenSubmitAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenSubmitAndSaveClaimRequest_V3(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// Round-trip testing method TandenRTRequest
		/// </summary>
		public Guid TandenTestRoundTrip_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestRoundTrip_V3(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
		}

		public Guid TandenTestConnectivity_V3(string strUserSSN, int businessID, string organizationNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestConnectivity_V3(strUserSSN, businessID, organizationNo);
		}

		/// <summary>
		/// Virtual overload taking actor ids instead of a DataSet; it returns nothing, so any
		/// results are left to the data layer.
		/// </summary>
		public virtual void TandenCheckPatients_V3(List<int> actors, int businessID, string userSSN, string orgNo)
		{
			TandenFacade tf = new TandenFacade();
			tf.LoginInfo = this.LoginInfo;
			tf.CheckPatients_V3(actors, businessID, userSSN, orgNo);
		}


		/// <summary>
		/// The three TandenGetMessage_V3 overloads differ by requestID and saveToDB; the two
		/// overloads returning int and the one returning FKResponseResultType map to different data
		/// layer results.
		/// </summary>
		public int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID);
		}

		public int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID, requestID);
		}

		/// <summary>
		/// Gets a specified message
		/// </summary>
		/// <param name="saveToDB"> set to false to get a message response if messageID is 0
		/// Use this method only to check if a response exist and if full message is retrived
		/// full message will be saved to database with SaveHandledFKResponseMessage_V3
		/// </param>
		public OPUS.Main.FKResponseResultType TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID, bool saveToDB)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);
		}
		/// <summary>
		/// Gets all messages with type SubmitClaimResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetSubmitClaimResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSubmitClaimResponse_V3(businessID);
		}

		/// <summary>
		/// Gets all messages with type PreAssessmentClaimResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetPreAssessmentClaimResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetPreAssessmentClaimResponse_V3(businessID);
		}
		/// <summary>
		/// Gets all messages with type PreAssessmentSTBResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetPreAssessmentSTBResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetPreAssessmentSTBResponse_V3(businessID);
		}

		/// <summary>
		/// Gets all messages with type TestRoundTripResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetTestRoundTripResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetTestRoundTripResponse_V3(businessID);
		}
		/// <summary>
		/// Gets all messages of the error response type for the business; like the other response
		/// getters, the result is returned as is.
		/// </summary>
		public DataSet TandenGetErrorResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetErrorResponse_V3(businessID);
		}
		/// <summary>
		/// Gets all messages with type SubscriptionDentalCareNotificationResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetSubscriptionDentalcareResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			// The facade name says "Dentalcare" while the data layer method says
			// "DentalCareNotification"; keep this mapping when renaming.
			return tandenFacade.GetSubscriptionDentalCareNotificationResponse_V3(businessID);
		}

		/// <summary>
		/// Gets all messages of type PaymentSpecificationResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetPaymentSpecificationResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetPaymentSpecificationResponse_V3(businessID);
		}

		/// <summary>
		/// faktID is forwarded with the response id; the bool result comes from the data layer
		/// unchanged.
		/// </summary>
		public bool ResetSeClaimMessageTreated_V3(int seFKResponseID, int faktID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ResetSeClaimMessageTreated_V3(seFKResponseID, faktID);
		}

		public DataSet UpdateSePreDefDentalContract_V3(DataSet updatedDataSet)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.UpdateSePreDefDentalContract_V3(updatedDataSet);
		}
		#endregion

		#region Dental GET Functions V3
		public DataSet GetSeFKResponseMessageByID_V3(int messageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKResponseMessageByID_V3(messageID);
		}

		public DataSet GetSeFKPatientByActorID_V3(int actorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKPatientByActorID_V3(actorID);
		}

		public DataSet GetSeDentalCareContractByActorID_V3(int actorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeDentalCareContractByActorID_V3(actorID);
		}

		public DataSet GetSeFKATBByActorID_V3(int actorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKATBByActorID_V3(actorID);
		}

		public DataSet GetSeFKPatientByActors_V3(DataSet ds, string PatientTableName, string patientPK)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
		}

		public DataSet GetClaimMessageByClinicID_V3(string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByClinicID_V3(clinicID);
		}
		

		public DataSet GetClaimMessageInfoByClinicID_V3(string clinicID, int fkActorID, bool includeTreated)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);

		}
		public DataSet GetSubscriptionInfoByClinicID_V3(string clinicID, int fkActorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSubscriptionInfoByClinicID_V3(clinicID, fkActorID);
			
		}
		
		public DataSet GetPaymentSpecificationByRequestID_V3(Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			// -1 as the message id together with a real requestID makes the data layer look up by
			// request id; compare GetPaymentSpecificationByMessageID_V3, which does the reverse.
			return tandenFacade.GetPaymentSpecificationByID_V3(requestID, -1);
		}


		public int GetFaktIDByFKResponseMessageID_V3(int SeFKResponseMessageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
		}
		public DataSet GetClaimInvoiceInfoByID_V3(int fkActorID, List<string> claims)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
		}

		public DataSet GetDentalConractInfoByID_V3(int fkActorID, List<string> ID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetDentalConractInfoByID_V3(fkActorID, ID);
		}
		
		public DataSet GetPaymentSpecificationByMessageID_V3(int messageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			// Guid.Empty with a real messageID selects lookup by message id, mirroring the -1
			// passed by GetPaymentSpecificationByRequestID_V3.
			return tandenFacade.GetPaymentSpecificationByID_V3(Guid.Empty, messageID);
		}

		public DataSet GetClaimMessageByID_V3(int id)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByID_V3(id);
		}


		public DataSet GetClaimMessageByRecordID_V3(List<int> recordID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByRecordID_V3(recordID);
		}

		/// <summary>
		/// Same input as GetClaimMessageByRecordID_V3, but calls the data layer's "New" variant, so
		/// the two can return different rows.
		/// </summary>
		public DataSet GetNewClaimMessageByRecordID_V3(List<int> recordID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetNewClaimMessageByRecordID_V3(recordID);
		}
		#endregion

		#region Support Dental Functions V3
		/// <summary>
		/// onlyNonSubmitted is forwarded unchanged; the filter itself is applied in the data layer.
		/// </summary>
		public int CountPreviousClaims_V3(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
		}

		/// <summary>
		/// Overload without requestID; the overload below also forwards one request id.
		/// </summary>
		public DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ProcessClaimResponses_V3(businessID, clinicID);
		}

		public DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ProcessClaimResponses_V3(businessID, clinicID, requestID);
		}		
		#endregion

	}
}
