/*
 * Forwards the V3 dental register requests to OPUS.DataAccess.Dental.TandenFacade. These cover
 * patient checks and registration, claim validation, pre-assessment and saving, dental care
 * contracts, subscriptions, response polling and test calls. Every method repeats one pattern:
 * build a new TandenFacade, copy this instance's LoginInfo onto it, make a single call and return
 * its result. Arguments pass through as given, except in the two payment-specification lookups,
 * which add a fixed value. No state survives between calls apart from LoginInfo. ref DataSet
 * arguments go down by reference, so a DataSet the facade assigns replaces the caller's variable.
 */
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
		/// <summary>
		/// Send ClaimRequest to TVR
		/// </summary>
		/// <param name="strUserSSN">Dentist social security number</param>
		/// <param name="businessID">Clinic fk_ah_actor_business</param>
		/// <param name="organizationNumber">Clinic ah_buisness.orgNo</param>
		/// <param name="dsToValidate">DataSet with claims inforamtion</param>
        public OPUS.DataAccess.Dental.TandenV3.ValidateClaimResponse3Type TandenValidateClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, OPUS.Main.FKClaimMode claimMode)
		{
			// Each method in this class builds a fresh facade, so nothing carries over from one
			// call to the next except the LoginInfo copied in the following step.
			TandenFacade tandenFacade = new TandenFacade();
			// LoginInfo is copied before the forwarded call so the new facade runs under this
			// instance's login. Moving the assignment below the call would mean the property is
			// not yet set when the call runs.
			tandenFacade.LoginInfo = this.LoginInfo;
			// The four patient identity strings go in the order country, displayedPersonalNo,
			// euCertificate, passportNo. Since all four are strings, a swapped pair still
			// compiles. The ValidateClaimResponse3Type returned here is the type both
			// TandenSaveClaimRequest_V3 overloads accept.
			return tandenFacade.TandenValidateClaimRequest_V3(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
		}

		/// <summary>
		/// Forwards to SaveClaimRequest_V3, without the Tanden prefix. stbAmount is optional, so a
		/// caller that omits it sends 0. The four int IDs sit side by side, as do the two record
		/// texts and the decimal amounts, so a misordered pair compiles without complaint.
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
			// This overload passes only the DataSet and the validation response. None of the
			// licence, customer, user or amount values of the long overload reach
			// SaveClaimRequest_V3 from here.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.SaveClaimRequest_V3(dsToValidate, claimResponseType);
		}

		/// <summary>
		/// The request ID, patient actor ID and amount go straight to the facade. Nothing is
		/// returned, so the caller gets no result to check.
		/// </summary>
		public void CorrectClaimAmountResult(Guid requestID, int patientActorID, decimal amount)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			tandenFacade.CorrectClaimAmountResult(requestID, patientActorID, amount);
		}

		/// <summary>
		/// No argument is checked here; the count comes straight from the facade.
		/// </summary>
		public int CountInvoiceByRequestID(Guid requestID)
		{	
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.CountInvoiceByRequestID(requestID);
		}

		/// <summary>
		/// The request ID and the includeTreatments flag are handed on untouched, and the facade's
		/// DataSet is returned as is.
		/// </summary>
		public DataSet GetClaimMessageByRequestID(Guid requestID, bool includeTreatments)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetClaimMessageByRequestID(requestID, includeTreatments);
		}

		/// <summary>
		/// The patient ID is forwarded without a check, and the facade's int count is returned
		/// unchanged.
		/// </summary>
		public int CountUnsubmittedDentalContractMsg(int patientID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.CountUnsubmittedDentalContractMsg(patientID);
		}

		/// <summary>
		/// Virtual, so a subclass can replace this batch check. After ds come six string names: the
		/// table, then the columns in the order patient actor ID, country, personal number, EU
		/// certificate and passport. All are strings, so a misordered name still compiles.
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
			// Here displayedPersonalNo comes before country, the reverse of the claim methods in
			// this class. Both are strings, so swapping them compiles without warning. override34
			// is forwarded unchanged.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenCheckPatient_V3(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
		}

		/// <summary>
		/// Unlike most methods here, businessID comes before strUserSSN. The patient fields run
		/// country, actorID, surname, name, birthdate, then the three identity strings. surname and
		/// name are adjacent strings that a swap would not flag.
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
		public Guid TandenPreAssessmentClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			// Returns the Guid produced by the facade. dsToValidate travels by ref, so the caller
			// sees any DataSet the facade assigns to it.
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
			// This differs from the claim pre-assessment by the extra cause string and by an int
			// result instead of a Guid. Both the cause and the result pass through untouched.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenPreAssessmentSTBRequest_V3(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
		}

		/// <summary>
		/// The callee is spelled TandenSubmitDentalcareContract_V3 with a lower-case c, which
		/// matters when searching for it. contractRow and diagnosisList are reference types, so the
		/// facade receives the caller's own objects, not copies.
		/// </summary>
		public Guid TandenSubmitDentalCareContract_V3(DataRow contractRow, List<String> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenSubmitDentalcareContract_V3(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// ds is passed by ref and the facade's Guid is returned unchanged.
		/// </summary>
		public Guid TandenUpdateSubscription_V3(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenUpdateSubscription_V3(strUserSSN, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
		}

        /// <summary>
        /// This takes the arguments of TandenValidateClaimRequest_V3 and of the long
        /// TandenSaveClaimRequest_V3 in one call, minus the response object and stbAmount.
        /// dsToValidate is not by ref here, so a DataSet the facade swaps in stays invisible to the
        /// caller. Changes to the passed instance are still seen.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, OPUS.Main.FKClaimMode claimMode, decimal atbAmount, bool preassessment)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenValidateAndSaveClaimRequest_V3(strUserSSN, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
		}

		/// <summary>
		/// currentRow is passed straight on; it is not checked against the rows of dsToValidate
		/// here.
		/// </summary>
		public DataSet TandenSubmitAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenSubmitAndSaveClaimRequest_V3(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
		}



		/// <summary>
		/// This overload takes actor IDs instead of a DataSet and returns nothing. businessID comes
		/// before userSSN, and userSSN and orgNo are adjacent strings, so swapping them compiles.
		/// It calls CheckPatients_V3, without the Tanden prefix.
		/// </summary>
		public virtual void TandenCheckPatients_V3(List<int> actors, int businessID, string userSSN, string orgNo)
		{
			TandenFacade tf = new TandenFacade();
			tf.LoginInfo = this.LoginInfo;
			tf.CheckPatients_V3(actors, businessID, userSSN, orgNo);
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
			// Of the three TandenGetMessage_V3 overloads, only this one returns
			// FKResponseResultType; the others return int. organizationNumber and clinicID are
			// adjacent strings whose order the compiler cannot check.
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
			// Calls GetSubmitClaimResponse_V3, without the Tanden prefix. Only businessID travels
			// with the call; no user or organisation data is needed here.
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
			// Calls GetPreAssessmentClaimResponse_V3 with the business ID only.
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
			// Calls GetPreAssessmentSTBResponse_V3 with the business ID only.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetPreAssessmentSTBResponse_V3(businessID);
		}


		public DataSet TandenGetErrorResponse_V3(int businessID)
		{
			// The DataSet of error responses for the business comes back from the facade
			// unchanged.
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
			// The facade method has a longer name:
			// GetSubscriptionDentalCareNotificationResponse_V3.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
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
		/// Both IDs are ints forwarded without checks, and the facade's bool is returned as is.
		/// </summary>
		public bool ResetSeClaimMessageTreated_V3(int seFKResponseID, int faktID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ResetSeClaimMessageTreated_V3(seFKResponseID, faktID);
		}

		/// <summary>
		/// Looks up by actor ID through the facade and returns its DataSet unchanged.
		/// </summary>
		public DataSet GetSeFKPatientByActorID_V3(int actorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeFKPatientByActorID_V3(actorID);
		}

		/// <summary>
		/// Same shape as the patient lookup above, but it calls the dental care contract query.
		/// </summary>
		public DataSet GetSeDentalCareContractByActorID_V3(int actorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSeDentalCareContractByActorID_V3(actorID);
		}

		/// <summary>
		/// clinicID is a string and fkActorID an int, so the two cannot be swapped silently.
		/// </summary>
		public DataSet GetSubscriptionInfoByClinicID_V3(string clinicID, int fkActorID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetSubscriptionInfoByClinicID_V3(clinicID, fkActorID);
			
		}

		/// <summary>
		/// Shares GetPaymentSpecificationByID_V3 with the message-ID lookup below. This one passes
		/// the request ID and a fixed -1 in the message-ID slot.
		/// </summary>
		public DataSet GetPaymentSpecificationByRequestID_V3(Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetPaymentSpecificationByID_V3(requestID, -1);
		}

		/// <summary>
		/// Mirror of the request-ID lookup: the message ID fills the second argument and Guid.Empty
		/// fills the request-ID slot.
		/// </summary>
		public DataSet GetPaymentSpecificationByMessageID_V3(int messageID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.GetPaymentSpecificationByID_V3(Guid.Empty, messageID);
		}












		/// <summary>
		/// Gets all messages with type TestRoundTripResponse
		/// </summary>
		/// <returns>A dataset that needs to be saved to DB</returns>
		public DataSet TandenGetTestRoundTripResponse_V3(int businessID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			// Calls GetTestRoundTripResponse_V3 with the business ID only.
			return tandenFacade.GetTestRoundTripResponse_V3(businessID);
		}

		/// <summary>
		/// Two-argument overload; the three-argument one further down adds a request ID and calls
		/// the matching facade overload.
		/// </summary>
		public DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ProcessClaimResponses_V3(businessID, clinicID);
		}


		/// <summary>
		/// This and the next overload return int. Which of the three TandenGetMessage_V3 overloads
		/// runs depends on the argument count.
		/// </summary>
		public int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID, requestID);
		}

		public int TandenGetMessage_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenGetMessage_V3(strUserSSN, businessID, organizationNumber, clinicID);
		}

		/// <summary>
		/// Adds requestID to the two-argument form and calls the facade overload with the same
		/// three arguments.
		/// </summary>
		public DataSet ProcessClaimResponses_V3(int businessID, string clinicID, Guid requestID)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.ProcessClaimResponses_V3(businessID, clinicID, requestID);
		}		

		/// <summary>
		/// The Guid result comes straight from the facade.
		/// </summary>
		public Guid TandenTestConnectivity_V3(string strUserSSN, int businessID, string organizationNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestConnectivity_V3(strUserSSN, businessID, organizationNo);
		}

		/// <summary>
		/// Round-trip testing method TandenRTRequest
		/// </summary>
		public Guid TandenTestRoundTrip_V3(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
		{
			// clinicID and dentistID are passed after organizationNumber; all three are strings,
			// so their order is not checked by the compiler.
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = this.LoginInfo;
			return tandenFacade.TandenTestRoundTrip_V3(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
		}
    }
}
