using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	public partial class Dental : Base
    {




































		/// <summary>
		/// Gets SeFKResponseMessage by messageID
		/// </summary>
		/// <param name="messageID"></param>
		/// <returns></returns>
		public DataSet GetSeFKResponseMessageByID_V7(int messageID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetSeFKResponseMessageByID_V7(messageID);
		}


		/// <summary>
		/// Gets the dental care contract for the specified person
		/// </summary>
		/// <param name="actorID">ActorID to find all dentalcare contracts from</param>
		/// <returns>Dentalcare Contracts for specified actorID</returns>
		public DataSet GetSeDentalCareContractByActorID_V7(int actorID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetSeDentalCareContractByActorID_V7(actorID);
		}

		/// <summary>
		/// Gets the FK patient data for the given actor
		/// </summary>
		/// <param name="actorID"></param>
		/// <returns></returns>
		public DataSet GetSeFKPatientByActorID_V7(int actorID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetSeFKPatientByActorID_V7(actorID);
		}

		/// <summary>
		/// Updates SePreDefDentalContract.ApprovedContract, SeDentalCareContract.ApprovedContract
		/// </summary>
		/// <param name="updatedDataSet"></param>
		/// <returns></returns>
		public DataSet UpdateSePreDefDentalContract_V7(DataSet updatedDataSet)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Returns the DataSet produced by the data layer after the update.
			return df.UpdateSePreDefDentalContract_V7(updatedDataSet);
		}

		/// <summary>
		/// Resets the treated column of a SeClaimMessage to false
		/// </summary>
		public Boolean ResetSeClaimMessageTreated_V7(Int32 seFKResponseID, Int32 faktID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Both ids are passed on, and the bool result comes straight from the data layer.
			return df.ResetSeClaimMessageTreated_V7(seFKResponseID, faktID);
		}

		/// <summary>
		/// Gets Forsakringskassan dental getPaymentSpecification
		/// </summary>
        /// <returns>A dataset containing all matching messages.</returns>
		public DataSet TandenGetPaymentSpecificationResponse_V7(int businessID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetPaymentSpecificationResponse_V7(businessID);
		}

        /// <summary>
        /// Gets Försäkringskassans dental getSubscriptionDentalcareResponse - Notifieringstjänsten för prenumereringar har meddelat att nya avtal är tillgängliga
        /// </summary>
        /// <returns>A dataset containing all matching messages.</returns>
		public DataSet TandenGetSubscriptionDentalcareResponse_V7(int businessID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// The wrapper name and the data layer name differ ("SubscriptionDentalcare" compared
			// with "SubscriptionDentalCareNotification"). Search for both when tracing this call.
			return df.GetSubscriptionDentalCareNotificationResponse_V7(businessID);
		}

		public DataSet TandenGetErrorResponse_V7(int businessID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetErrorResponse_V7(businessID);
		}

        /// <summary>
        /// Gets Försäkringskassans dental getTestRoundTripResponse - Ping med skickande av personuppgift och klinik/leverantör
        /// </summary>
		public DataSet TandenGetTestRoundTripResponse_V7(int businessID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetTestRoundTripResponse_V7(businessID);
		}

		public DataSet TandenGetPreAssessmentSTBResponse_V7(int businessID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetPreAssessmentSTBResponse_V7(businessID);
		}

        /// <summary>
        /// Gets Försäkringskassan dental getPreAssessmentClaimResponse - Förhandsbesked om medgiven tandvårdsersättning
        /// </summary>
        /// <param name="businessID">ID of the business (clinic).</param>
        /// <returns>A Dataset containing all matching messages.</returns>
		public DataSet TandenGetPreAssessmentClaimResponse_V7(int businessID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetPreAssessmentClaimResponse_V7(businessID);
		}


		/// <summary>
		/// Handles Försäkringskassans dental responses by specified requestID
		/// </summary>
		/// <param name="requestID"></param>
		public FKResponseResultType TandenGetMessage_V7(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID, bool saveToDB)
		{
			// This overload returns the typed result. saveToDB is passed on so the data layer
			// decides whether the response is also stored.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.TandenGetMessage_V7(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);
		}

		/// <summary>
		/// Handles Försäkringskassans dental responses by specified requestID
		/// </summary>
		/// <param name="requestID"></param>
		public int TandenGetMessage_V7(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
		{
			// Narrows the fetch to one request id. The int result comes straight from the data
			// layer.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.TandenGetMessage_V7(strUserSSN, businessID, organizationNumber, clinicID, requestID);
		}

		/// <summary>
		/// Handles Försäkringskassan dental responses
		/// </summary>
		public int TandenGetMessage_V7(string strUserSSN, int businessID, string organizationNumber, string clinicID)
		{
			// Fetches and handles pending responses for the clinic. The int result comes straight
			// from the data layer.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.TandenGetMessage_V7(strUserSSN, businessID, organizationNumber, clinicID);
		}

		/// <summary>
		/// Checks all actors and inserts/updates their FK status in FKPatient table
		/// </summary>
		/// <param name="actors"></param>
		public virtual void TandenCheckPatients_V7(List<int> actors, int businessID, string clinicID, string userSSN, string orgNo, bool alwaysCheck)
		{
			// This overload returns nothing; its results are written to the database. alwaysCheck
			// is passed on for the data layer to decide whether patients are checked again.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			df.CheckPatients_V7(actors, businessID, clinicID, userSSN, orgNo, alwaysCheck);
		}

		/// <summary>
		/// Tests Försäkringskassans Dental test service.
		/// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo"></param>
        public Guid TandenTestConnectivity_V7(string strUserSSN, int businessID, string organizationNo)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Returns the request id of the connectivity test.
			return df.TandenTestConnectivity_V7(strUserSSN, businessID, organizationNo);
		}

		/// <summary>
		/// Tests Round Trip
		/// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="organizationNumber"></param>
        /// <param name="clinicID"></param>
        /// <param name="dentistID"></param>
		public Guid TandenTestRoundTrip_V7(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Returns the request id, so the response can be fetched later with
			// TandenGetTestRoundTripResponse_V7.
			return df.TandenTestRoundTrip_V7(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
		}

		/// <summary>
		/// Submits and saves claim by dental process
		/// </summary>
		public DataSet TandenSubmitAndSaveClaimRequest_V7(string strUserSSN, int businessID,
			string organizationNumber, int currentRow, DataSet dsToValidate, string country,
			string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// currentRow chooses which row of dsToValidate is submitted. The facade passes it on
			// without a range check.
			return df.TandenSubmitAndSaveClaimRequest_V7(strUserSSN, businessID, organizationNumber, currentRow,
                dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
		}


		/// <summary>
		/// Saves downloaded dental care contract to local database
		/// </summary>
		public DataSet TandenSaveDentalCareContract_V7(DataSet dsToSave)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Returns the DataSet the data layer produces after saving, which callers should use
			// in place of the input.
			return df.SaveDentalCareContract_V7(dsToSave);
		}

		/// <summary>
		/// Uppdatera prenumeration
		/// </summary>
		public Guid TandenUpdateSubscription_V7(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // ds is passed by reference and may come back as a different DataSet.
            return df.TandenUpdateSubscription_V7(strUserSSN, businessID, organizationNumber, ref ds,
                country, displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// Registrera inskick ändra tandvårdsavtal
		/// </summary>
		public Guid TandenModifyDentalCareContract_V7(DataRow contractRow,
			string strUserSSN, int businessID,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            return df.TandenModifyDentalCareContract_V7(contractRow, strUserSSN, businessID, country,
                displayedPersonalNo, euCertificate, passportNo);
		}

		/// <summary>
		/// Registrera inskick tandvårdsavtal
		/// </summary>
		public Guid TandenSubmitDentalCareContract_V7(DataRow contractRow, List<string> diagnosisList,
			string strUserSSN, int businessID,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // diagnosisList is passed through with the contract row. The returned Guid identifies
            // the submitted request.
            return df.TandenSubmitDentalcareContract_V7(contractRow, diagnosisList,
                strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
		}



        /// <summary>
        /// Registers a principal i Försäkringskassans Tandvårdssystem. Tjänsten “Registrera personuppgift i tandvårdsystemet” skickar in information om person. Principalen registreras i ärendet om denne inte redan är registrerad. För personer registrerade innan 2011-01-01 finns ingen garanti att informationen är korrekt.
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="strUserSSN"></param>
        /// <param name="orgNo"></param>
        /// <param name="country"></param>
        /// <param name="actorID"></param>
        /// <param name="surname"></param>
        /// <param name="name"></param>
        /// <param name="birthdate"></param>
        /// <param name="displayedPersonalNo"></param>
        /// <param name="euCertificate"></param>
        /// <param name="passportNo"></param>
        public DataSet TandenRegisterPatient_V7(int businessID, string strUserSSN, string orgNo,
            string country, int actorID, string surname,
            string name, DateTime birthdate,
            string displayedPersonalNo, string euCertificate, string passportNo)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            return df.TandenRegisterPatient_V7(businessID, strUserSSN, orgNo,
                        country, actorID,surname, name, birthdate, displayedPersonalNo,
                        euCertificate, passportNo);
        }

        /// <summary>
        /// Checks a patient for: "Kontrollera personuppgift (checkPatientDC)"
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <param name="orgNo"></param>
        /// <param name="patientActorID"></param>
        /// <param name="displayedPersonalNo"></param>
        /// <param name="country"></param>
        /// <param name="euCertificate"></param>
        /// <param name="passportNo"></param>
        /// <param name="override34"></param>
        /// <returns></returns>
        public DataSet TandenCheckPatient_V7(string strUserSSN, int businessID, string clinicID,
			string orgNo, int patientActorID, string displayedPersonalNo, string country,
			string euCertificate, string passportNo, bool override34)
		{
			// override34 is passed on to the data layer as it is.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.TandenCheckPatient_V7(strUserSSN, businessID, clinicID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);
		}

		/// <summary>
		/// Checks all actors voor them being Fk patients
		/// </summary>
		/// <param name="strUserSSN"></param>
		/// <param name="businessID"></param>
		/// <param name="clinicID"></param>
		/// <param name="orgNo"></param>
		/// <param name="ds"></param>
		/// <param name="tableName"></param>
		/// <param name="columnNamePatientActorID"></param>
		/// <param name="columnNameCountry"></param>
		/// <param name="columnNameDisplayedPersonalNo"></param>
		/// <param name="columnNameEuCertificate"></param>
		/// <param name="columnNamePassportNo"></param>
		/// <returns></returns>
		public virtual DataSet TandenCheckPatients_V7(string strUserSSN, int businessID, string clinicID,
			string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry,
			string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
		{
			// Column names are passed as strings, so they must match the columns of the given
			// table in ds. They are not checked here.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.TandenCheckPatients_V7(strUserSSN, businessID, clinicID, orgNo, ds, tableName,
				columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo,
				columnNameEuCertificate, columnNamePassportNo);
		}

		/// <summary>
		/// Reverses the deny dental-claim request: Tandvårdsersättning begäran som skall makulera en ärendemeddelande som skickats med tjänsten inskick tandvårdsersättningsanspråk
		/// </summary>
		public DataSet TandenReverseAndSaveClaimRequest_V6(string strUserSSN, int businessID,
			string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
		{
			// The connection and transaction are passed by reference, so the data layer may
			// replace either one. The caller owns both and must use the references as they stand
			// after the call to commit, roll back or close.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.TandenReverseAndSaveClaimRequest_V6(strUserSSN, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
		}

        /// <summary>
        /// Get the Försäkringskassan Dental certificate from the database.
        /// </summary>
        /// <param name="businessID"></param>
        /// <returns></returns>
        public X509Certificate2 GetTandenCertificate_V6(int businessID)
        {
            TandenFacade df = new TandenFacade();
            df.LoginInfo = this.LoginInfo;
            // Returns the certificate object straight from the data layer.
            return df.GetTandenCertificate_V6(businessID);
        }

		/// <summary>
		/// Submit a statistical visit to Forsakringskassan.
		/// </summary>
		/// <param name="strUserSSN">The UseSSN.</param>
		/// <param name="businessID"><c>BusinessLicense.ID</c> of the current business.</param>
		/// <param name="organizationNo">Das Kleniken's organization number.</param>
		/// <param name="clinicID">ID of the current clinic.</param>
        /// <param name="country">2-character (ISO 3166-1 alpha-2) country code for the patient.</param>
		/// <param name="displayedPersonalNo">The civic registration number or birthdate of the patient.</param>
		/// <param name="euCertificate">EU Health Insurance Card number.</param>
		/// <param name="passportNo">Passport number.</param>
        /// <param name="row">The statistical visit row.</param>
        /// <param name="dataset">The statistical visit treatment rows.</param>
		public void TandenStatisticalVisitRequest_V6(string strUserSSN, int businessID,
			string organizationNo, string clinicID, string country, string displayedPersonalNo,
			string euCertificate, string passportNo, DataRowView row, DataSet dataset)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// The row and dataset are handed over as they are. Changes the data layer makes to
			// them are seen by the caller because DataRowView and DataSet are reference types.
			df.TandenStatisticalVisitRequest_V6(strUserSSN, businessID, organizationNo, clinicID,
				country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
		}

		/// <summary>
		/// Count how many dental care contract messages there are that are still unsubmitted.
		/// </summary>
		/// <param name="patientID">ID of the actor to test for.</param>
		/// <returns>Number of unsubmitted messages.</returns>
		public int CountUnsubmittedDentalContractMsg_V6(int patientID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.CountUnsubmittedDentalContractMsg_V6(patientID);
		}

		/// <summary>
		/// Get the claim messages for the given request id.
		/// </summary>
        /// <param name="requestID">ID of the request to get.</param>
        /// <param name="includeTreatments">True to also fetch treatment info.</param>
		/// <returns>A dataset containing the matching messages.</returns>
		public DataSet GetClaimMessageByRequestID_V6(Guid requestID, bool includeTreatments)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.GetClaimMessageByRequestID_V6(requestID, includeTreatments);
		}

        /// <summary>
		/// Find out how many FkResponse messages there are for the given request id.
		/// Used to find out if there are more coming for a request.
		/// </summary>
		/// <param name="requestID">ID of the request.</param>
		/// <returns>The number of matching messages.</returns>
		public int CountInvoiceByRequestID_V6(Guid requestID)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Callers compare this count with what they expect to decide whether more responses
			// for the request are still to come.
			return df.CountInvoiceByRequestID_V6(requestID);
		}

		public void CorrectClaimAmountResult_V6(Guid requestID, int patientActorID, Decimal amount)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// The amount is passed on as a decimal, so no floating-point rounding happens at this
			// layer.
			df.CorrectClaimAmountResult_V6(requestID, patientActorID, amount);
		}

		/// <summary>
		/// Overload with only the claim and the response type. The data layer applies its own
		/// handling for the record and amount values that the longer overload takes.
		/// </summary>
		public DataSet TandenSaveClaimRequest_V7(DataSet dsToValidate, ValidateClaimResponse5Type claimResponseType)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.SaveClaimRequest_V7(dsToValidate, claimResponseType);
		}

		/// <summary>
		/// Saves dental claim with specified responseType from forsakringskassan
		/// </summary>
		public DataSet TandenSaveClaimRequest_V7(DataSet dsToValidate,
			ValidateClaimResponse5Type claimResponseType, int employeeLicenseID, int businessLicenseID,
			int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID,
			Decimal claimAmount, Decimal atbAmount, Boolean preassessment, Decimal stbAmount, Decimal steAmount)
		{
			// The amounts and the preassessment flag are passed to the data layer unchanged. This
			// wrapper does no rounding or checking of the values.
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			return df.SaveClaimRequest_V7(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID,
				customerID, customerTVRID, recordTextPatient, recordTextTVR, userID,
				claimAmount, atbAmount, preassessment, stbAmount, steAmount);
		}


		/// <summary>
		/// Gets Försäkringskassan dental getSubmitClaimResponse - Ansökan om tandvårdsersättning har mottagits
		/// </summary>
        /// <param name="businessID">ID of the business (clinic).</param>
        /// <returns>A Dataset containing all matching messages.</returns>
		public DataSet TandenGetSubmitClaimResponse_V7(int businessID)
		{
            TandenFacade df = new TandenFacade();
            // Same pattern as the other methods; the this qualifier is simply left out.
            df.LoginInfo = LoginInfo;
            return df.GetSubmitClaimResponse_V7(businessID);
        }

        /// <summary>
        /// Registrera inskick tandvårdsersättningsanspråk
        /// </summary>
        /// <param name="businessID"><c>BusinessLicense.ID</c> of the current business.</param>
        /// <param name="organizationNumber">Das Kleniken's organization number.</param>
        /// <param name="dsToValidate">The dentalcare claim that has resulted from the current visit.</param>
        /// <param name="strUserSSN">The UseSSN.</param>
        /// <param name="country">2-character (ISO 3166-1 alpha-2) country code for the patient.</param>
        /// <param name="displayedPersonalNo">The civic registration number or birthdate of the patient.</param>
        /// <param name="euCertificate">EU Health Insurance Card number.</param>
        /// <param name="passportNo">Passport number.</param>
        public ValidateClaimResponse5Type TandenValidateClaimRequest_V7(string strUserSSN, int businessID,
			string organizationNumber, ref DataSet dsToValidate, string country,
			string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // dsToValidate is passed by reference, so the data layer may hand back a different
            // DataSet. Callers must read the claim from their own variable after the call, not
            // from an earlier copy.
            return df.TandenValidateClaimRequest_V7(strUserSSN, businessID, organizationNumber, ref dsToValidate, country,
				displayedPersonalNo, euCertificate, passportNo, claimMode);
		}

		/// <summary>
		/// Validates and saves claim by dental process
		/// </summary>
		public DataSet TandenValidateAndSaveClaimRequest_V7(string strUserSSN, int businessID,
			string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo,
			string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID,
            int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR,
			int userID, Decimal claimAmount, FKClaimMode claimMode, Decimal atbAmount, Boolean preassessment)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Unlike TandenValidateClaimRequest_V7, the claim is passed by value here, so any
			// replacement made by the data layer is not seen by the caller. Use the returned
			// DataSet.
			return df.TandenValidateAndSaveClaimRequest_V7(strUserSSN, businessID, organizationNumber, dsToValidate,
				country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID,
				customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
		}

        /// <summary>
        /// Registrera förhandsbedömning av inskick tandvårdsersättningsanspråk
        /// </summary>
        /// <param name="businessID"><c>BusinessLicense.ID</c> av den nuvarande affärsenheten.</param>
        /// <param name="organizationNumber">Das Kleniken's organisationsnummer.</param>
        /// <param name="dsToValidate">The dentalcare claim to pre-assess.</param>
        /// <param name="strUserSSN">The UseSSN.</param>
        public Guid TandenPreAssessmentClaimRequest_V7(string strUserSSN, int businessID,
            string organizationNumber, ref DataSet dsToValidate, string country,
            string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // dsToValidate is passed by reference and may be replaced. The returned Guid
            // identifies the request, and responses can later be fetched by it through
            // TandenGetMessage_V7.
            return df.TandenPreAssessmentClaimRequest_V7(strUserSSN, businessID, organizationNumber, ref dsToValidate, country,
                displayedPersonalNo, euCertificate, passportNo);
		}

        /// <summary>
        /// Registrera förhandsbedömning av STB/STE
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V7(string strUserSSN, int businessID,
			string organizationNumber, ref DataSet dsToValidate, string country,
            string displayedPersonalNo, string euCertificate, string passportNo, string cause)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// dsToValidate is passed by reference and may be replaced. The int result is whatever
			// the data layer returns for the request.
			return df.TandenPreAssessmentSTBRequest_V7(strUserSSN, businessID, organizationNumber, ref dsToValidate, country,
                displayedPersonalNo, euCertificate, passportNo, cause);
		}
    }
}
