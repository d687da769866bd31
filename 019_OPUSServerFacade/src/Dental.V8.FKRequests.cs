/*
 * Forwards the V8 dental operations, covering claim validation, submission, saving and reversal,
 * care contracts, statistical visits, certificates, attachments and response lookups, from the
 * server facade to TandenFacade, which this part imports directly. Each method creates a
 * TandenFacade, assigns this object's LoginInfo to it, and returns the data-access result
 * unchanged, so the logic lives in the data layer. Several methods share names with the V7 methods
 * in the other part of this partial class, and some are overloaded by argument list, such as
 * ProcessClaimResponses_V8, TandenSaveClaimRequest_V8, TandenGetMessage_V8 and
 * TandenCheckPatients_V8.
 */
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental.Health;
using OPUS.Main;
using System.Runtime.Remoting.Messaging;
using OPUS.DataAccess.Dental.TandenV8;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
	public partial class Dental: OPUS.Server.Facade.Base
    {

		/// <summary>
		/// V8 counterpart of GetClaimMessageByClinicID_V7; only the data-layer method called
		/// differs.
		/// </summary>
		public System.Data.DataSet GetClaimMessageByClinicID_V8(string clinicID)
		{
			// A new TandenFacade per call, so LoginInfo has to be assigned here before the query
			// each time.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetClaimMessageByClinicID_V8(clinicID);
		}

		/// <summary>
		/// currentRow and the two enum values TreatmentPerformedType and DentistRoleType go to the
		/// data layer with the identity fields; dsToValidate is passed by value here, not by ref.
		/// </summary>
		public System.Data.DataSet TandenSubmitAndSaveClaimRequest_V8(string strUserSSN, int businessID, string organizationNumber, int currentRow, System.Data.DataSet dsToValidate, string country, string displayedPersonalNo,
			string euCertificate, string passportNo, TreatmentPerformedType treatmentPerformedType, DentistRoleType dentistRoleType)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.TandenSubmitAndSaveClaimRequest_V8(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo,
				euCertificate, passportNo, treatmentPerformedType, dentistRoleType);
		}

        /// <summary>
        /// Same arguments as the V7 end-date update, forwarded to the V8 data-layer method.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V8(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            TandenFacade facade = new TandenFacade();
			facade.LoginInfo = this.LoginInfo;
            facade.UpdateAfterChangedEndDateOfDentalCareContract_V8(actorID, seDentalCareContractId, endDate);
        }

		/// <summary>
		/// The caller's connection and transaction are ref, so the reversal and save run inside the
		/// caller's transaction and any reassignment is seen by the caller.
		/// </summary>
		public DataSet TandenReverseAndSaveClaimRequest_V8(string strUserSSN, int businessID, string organizationNumber,
			DataSet dsToReverse,
			ref SqlConnection sqlCon, ref SqlTransaction trans)
		{
			TandenFacade FKFacade = new TandenFacade();
			FKFacade.LoginInfo = this.LoginInfo;
			return FKFacade.TandenReverseAndSaveClaimRequest_V8(strUserSSN, businessID, organizationNumber,
				dsToReverse,
				ref sqlCon, ref trans);
		}

		/// <summary>
		/// Retrive certificate for tanden
		/// </summary>
		public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V8(int businessID)
		{
			// Returns the X509Certificate2 produced by the data layer for the business ID; nothing
			// here checks or caches it.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.GetTandenCertificate_V8(businessID);
		}

		/// <summary>
		/// Adds one treatment row to a V8 statistical visit; record_ID links it to the visit
		/// created by CreateStatisticalVisit_V8.
		/// </summary>
		public void CreateStatisticalVisitTreatment_V8(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			fkFacade.CreateStatisticalVisitTreatment_V8(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
		}

		/// <summary>
		/// patinetID is the patient ID under that spelling; the int from the data layer is returned
		/// unchanged.
		/// </summary>
		public int CreateStatisticalVisit_V8(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.CreateStatisticalVisit_V8(patinetID, rid, clinicID, teethCount, untreatedTeethCount, cause);
		}


        /// <summary>
        /// Count unsubmitted dental care contract messages for a specific patient
        /// </summary>
        public int CountUnsubmittedDentalContractMsg_V8(int patientID)
        {
            // The count is returned straight from the data layer.
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
            return fkFacade.CountUnsubmittedDentalContractMsg_V8(patientID);
        }

        /// <summary>
        /// includeTreatments is forwarded with the request Guid.
        /// </summary>
        public System.Data.DataSet GetClaimMessageByRequestID_V8(Guid requestID, bool includeTreatments)
        {
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
            return fkFacade.GetClaimMessageByRequestID_V8(requestID, includeTreatments);
        }

        /// <summary>
        /// Count keyed on the request Guid, returned unchanged.
        /// </summary>
        public int CountInvoiceByRequestID_V8(Guid requestID)
        {
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
            return fkFacade.CountInvoiceByRequestID_V8(requestID);
        }

        /// <summary>
        /// Void; forwards the request Guid, patient actor and decimal amount to the V8 correction.
        /// </summary>
        public void CorrectClaimAmountResult_V8(Guid requestID, int patientActorID, decimal amount)
        {
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			fkFacade.CorrectClaimAmountResult_V8(requestID, patientActorID, amount);
        }

        /// <summary>
        /// The DentalCareContractCreationType argument selects the contract type and is forwarded
        /// as given.
        /// </summary>
        public System.Data.DataSet GetDentalCareContractByPatientID_V8(int patientID, DentalCareContractCreationType type)
        {
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

            return fkFacade.GetDentalCareContractByPatientID_V8(patientID, type);
        }

		/// <summary>
		/// Lists the predefined contracts of one business.
		/// </summary>
		public System.Data.DataSet GetSePreDefDentalContractByBusinessID_V8(int businessID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetSePreDefDentalContractByBusinessID_V8(businessID);
		}

		/// <summary>
		/// Narrows the contract lookup by both the contract ID and a message request Guid.
		/// </summary>
		public System.Data.DataSet GetSeDentalCareContractByIdAndMessageRequestId_V8(int seDentalCareContractId, Guid messageGuid)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetSeDentalCareContractByIdAndMessageRequestId_V8(seDentalCareContractId, messageGuid);
		}

		/// <summary>
		/// Contract lookup by ID only.
		/// </summary>
		public System.Data.DataSet GetSeDentalCareContractByID_V8(int ID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetSeDentalCareContractByID_V8(ID);
		}

		/// <summary>
		/// Examination lookup by integer ID.
		/// </summary>
		public System.Data.DataSet GetDentalExaminationById_V8(int ExaminationID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetDentalExaminationById_V8(ExaminationID);
		}




		/// <summary>
		/// The clinic is an int and the patient a string, forwarded with the date and the
		/// onlyNonSubmitted flag.
		/// </summary>
		public int CountPreviousClaims_V8(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.CountPreviousClaims_V8(ClinicID, PatientID, date, onlyNonSubmitted);
		}

		/// <summary>
		/// Takes the same List&lt;int&gt; as GetClaimMessageByRecordID_V8 but calls a different
		/// data-layer query.
		/// </summary>
		public System.Data.DataSet GetNewClaimMessageByRecordID_V8(List<int> recordID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetNewClaimMessageByRecordID_V8(recordID);
		}

		/// <summary>
		/// The record-ID list is forwarded unchanged.
		/// </summary>
		public System.Data.DataSet GetClaimMessageByRecordID_V8(List<int> recordID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetClaimMessageByRecordID_V8(recordID);
		}

		/// <summary>
		/// Single-ID variant of the claim-message lookups above.
		/// </summary>
		public DataSet GetClaimMessageByID_V8(int id)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetClaimMessageByID_V8(id);
		}

		/// <summary>
		/// Get PaymentSpecification
		/// </summary>
		/// <param name="messageID">PaymentSpecificationID</param>
		/// <returns>DataSet</returns>
		public System.Data.DataSet GetPaymentSpecificationByMessageID_V8(int messageID)
		{
			// Fills the Guid argument of GetPaymentSpecificationByID_V8 with Guid.Empty and passes
			// messageID second; the request-ID variant below uses the same method the other way
			// round.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetPaymentSpecificationByID_V8(Guid.Empty, messageID);
		}

		/// <summary>
		/// Get datset with dentalcontract that are received and are not rejected
		/// </summary>
		/// <param name="fkActorID">The actorID of the contract</param>
		/// <param name="ID">ID</param>
		/// <returns>DataSet</returns>
		public System.Data.DataSet GetDentalConractInfoByID_V8(int fkActorID, List<string> ID)
		{
			// The ID strings are forwarded as the caller's List; an empty or null list is not
			// handled here.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetDentalConractInfoByID_V8(fkActorID, ID);
		}

		/// <summary>
		/// Get datset with messages that are received and are not rejected
		/// </summary>
		/// <param name="fkActorID">The actorID of the contract</param>
		/// <param name="claims">Claims</param>
		/// <returns>DataSet</returns>
		public System.Data.DataSet GetClaimInvoiceInfoByID_V8(int fkActorID, List<string> claims)
		{
			// Claim strings are forwarded in the caller's List together with the actor ID.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetClaimInvoiceInfoByID_V8(fkActorID, claims);
		}

		/// <summary>
		/// Get the FaktID of a SeFKResponseMessage
		/// </summary>
		/// <param name="SeFKResponseMessageID">SeFKResponseMessageID ID</param>
		/// <returns>Fakture ID</returns>
		public int GetFaktIDByFKResponseMessageID_V8(int SeFKResponseMessageID)
		{
			// Returns the data layer's int as is, with no default for a missing message.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetFaktIDByFKResponseMessageID_V8(SeFKResponseMessageID);
		}

		/// <summary>
		/// Get PaymentSpecification
		/// </summary>
		/// <param name="requestID">Request Guid</param>
		/// <returns>DataSet</returns>
		public System.Data.DataSet GetPaymentSpecificationByRequestID_V8(Guid requestID)
		{
			// Puts the caller's Guid first and -1 in the message-ID argument of the shared lookup.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetPaymentSpecificationByID_V8(requestID, -1);
		}

		/// <summary>
		/// Get datset with messages that are received and are not rejected
		/// </summary>
		/// <param name="clinicID">ClinicID as displayed on printouts</param>
		/// <param name="fkActorID">The actorID of the contract</param>
		/// <param name="includeTreated">Include treated records</param>
		/// <param name="includeInactiveContracts">Include H_Contract that have expired</param>
		/// <returns>DataSet</returns>
		public System.Data.DataSet GetSubscriptionInfoByClinicID_V8(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
		{
			// includeInactiveContracts defaults to false, so a three-argument call forwards false
			// in that slot.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetSubscriptionInfoByClinicID_V8(clinicID, fkActorID, includeTreated, includeInactiveContracts);
		}

		/// <summary>
		/// Get datset with messages that are received and are not rejected
		/// </summary>
		/// <param name="clinicID">ClinicID as displayed on printouts</param>
		/// <param name="fkActorID">The actorID of the contract</param>
		/// <param name="includeTreated">Include treated records</param>
		/// <returns>DataSet</returns>
		public System.Data.DataSet GetClaimMessageInfoByClinicID_V8(string clinicID, int fkActorID, bool includeTreated)
		{
			// includeTreated is forwarded unchanged with the clinic and actor IDs.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetClaimMessageInfoByClinicID_V8(clinicID, fkActorID, includeTreated);
		}

		public System.Data.DataSet GetSeFKPatientByActors_V8(System.Data.DataSet ds, string PatientTableName, string patientPK)
		{
            // The DataSet and the caller-chosen table and key column names go down unchanged.
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
            return fkFacade.GetSeFKPatientByActors_V8(ds, PatientTableName, patientPK);
		}

		public System.Data.DataSet GetSeFKATBByActorID_V8(int actorID)
        {
            // ATB lookup for one actor ID.
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
            return fkFacade.GetSeFKATBByActorID_V8(actorID);
        }

        public System.Data.DataSet GetSeDentalCareContractByActorID_V8(int actorID)
        {
            // Contract lookup by actor ID rather than by contract ID.
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
            return fkFacade.GetSeDentalCareContractByActorID_V8(actorID);
        }

        public System.Data.DataSet GetSeFKPatientByActorID_V8(int actorID)
        {
            // Patient lookup for a single actor, while GetSeFKPatientByActors_V8 works on a whole
            // DataSet.
            TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
            return fkFacade.GetSeFKPatientByActorID_V8(actorID);
        }

		public System.Data.DataSet GetSeFKResponseMessageByID_V8(int messageID)
		{
			// Fetches one response message by its integer ID.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.GetSeFKResponseMessageByID_V8(messageID);
		}

        public System.Data.DataSet UpdateSePreDefDentalContract_V8(System.Data.DataSet updatedDataSet)
        {
            // Returns the DataSet from the data-layer update, which may differ from
            // updatedDataSet.
            TandenFacade facade = new TandenFacade();
            facade.LoginInfo = this.LoginInfo;
            return facade.UpdateSePreDefDentalContract_V8(updatedDataSet);
        }

		public bool ResetSeClaimMessageTreated_V8(int seFKResponseID, int faktID)
		{
			// Both the response ID and faktID are forwarded, and the data layer's bool is
			// returned.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.ResetSeClaimMessageTreated_V8(seFKResponseID, faktID);
		}

		public System.Data.DataSet TandenGetPaymentSpecificationResponse_V8(int businessID){
			// Facade name and data-layer name differ only by the Tanden prefix.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetPaymentSpecificationResponse_V8(businessID);
		}

		public System.Data.DataSet TandenGetSubscriptionDentalcareResponse_V8(int businessID){
			// Calls GetSubscriptionDentalCareNotificationResponse_V8, whose name adds Notification
			// to the facade's.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.GetSubscriptionDentalCareNotificationResponse_V8(businessID);
		}

		public System.Data.DataSet TandenGetErrorResponse_V8(int businessID)
		{
			// Error responses for one business, returned as the data layer's DataSet.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

            return fkFacade.GetErrorResponse_V8(businessID);
		}

		public System.Data.DataSet TandenGetTestRoundTripResponse_V8(int businessID)
		{
			// Round-trip test responses for one business; pairs with TandenTestRoundTrip_V8 below,
			// which returns a Guid.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

            return fkFacade.GetTestRoundTripResponse_V8(businessID);
		}

		public System.Data.DataSet TandenGetPreAssessmentSTBResponse_V8(int businessID)
		{
			// STB pre-assessment responses for one business.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

            return fkFacade.GetPreAssessmentSTBResponse_V8(businessID);
		}

		public System.Data.DataSet TandenGetPreAssessmentClaimResponse_V8(int businessID)
		{
			// Claim pre-assessment responses for one business.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

            return fkFacade.GetPreAssessmentClaimResponse_V8(businessID);
		}

		public System.Data.DataSet TandenGetSubmitClaimResponse_V8(int businessID)
		{
			// Submit-claim responses for one business.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

            return fkFacade.GetSubmitClaimResponse_V8(businessID);
		}

		public FKResponseResultType TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNumber, string clinicID, System.Guid requestID, bool saveToDB)
		{
			// The only TandenGetMessage_V8 overload that takes saveToDB and returns an
			// FKResponseResultType instead of an int.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.TandenGetMessage_V8(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);
		}

		public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNumber, string clinicID, System.Guid requestID)
		{
			// Overload with a request Guid but no saveToDB flag; returns an int.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.TandenGetMessage_V8(strUserSSN, businessID, organizationNumber, clinicID, requestID);
		}

		public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNumber, string clinicID)
		{
			// Overload with no request Guid at all; returns an int from the matching four-argument
			// data-layer method.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.TandenGetMessage_V8(strUserSSN, businessID, organizationNumber, clinicID);
		}

		public Guid TandenTestConnectivity_V8(string strUserSSN, int businessID, string organizationNo)
		{
			// Returns the Guid produced by the connectivity test.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.TandenTestConnectivity_V8(strUserSSN, businessID, organizationNo);
		}

		public Guid TandenTestRoundTrip_V8(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
		{
			// Adds clinic and dentist IDs to the connectivity arguments and returns a Guid.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.TandenTestRoundTrip_V8(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
		}

		public System.Data.DataSet TandenValidateAndSaveClaimRequest_V8(string strUserSSN, int businessID, string organizationNumber, System.Data.DataSet dsToValidate, string country, string displayedPersonalNo,
			string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID,
			string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount,
			bool preassessment)
		{
			// All nineteen arguments, including claimMode, atbAmount and the preassessment flag,
			// are forwarded in the same order.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.TandenValidateAndSaveClaimRequest_V8(strUserSSN, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo,
				euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID,
				recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
		}

		public ReceiptType FileSendAttachment_V8(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
		{
			// The byte array and the certificate are forwarded unchanged, and the V8 ReceiptType
			// is returned.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.FileSendAttachment_V8(businessID, clinicId, orgNumber, userId,
			                                      filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
		}

		public System.Data.DataSet TandenSaveClaimRequest_V8(System.Data.DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType)
		{
			// Two-argument overload that saves the DataSet with the validation response only.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			return fkFacade.SaveClaimRequest_V8(dsToValidate, claimResponseType);
		}

		public System.Data.DataSet TandenSaveClaimRequest_V8(System.Data.DataSet dsToValidate, ValidateClaimResponse6Type claimResponseType,
			int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID,
			string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount,
			bool preassessment, decimal stbAmount, decimal steAmount )
		{
			// Longer overload that also forwards the license, customer, record-text and amount
			// fields, ending with stbAmount and steAmount.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			return fkFacade.SaveClaimRequest_V8(dsToValidate, claimResponseType,
				employeeLicenseID, businessLicenseID, customerID, customerTVRID,
				recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount, steAmount);
		}

		virtual public void TandenCheckPatients_V8(List<int> actors, int businessID, string clinicID, string userSSN, string orgNo, bool alwaysCheck)
		{
			// Overload keyed on a list of actor IDs that returns nothing, unlike the DataSet-based
			// virtual overload; it forwards to CheckPatients_V8 with alwaysCheck last.
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			fkFacade.CheckPatients_V8(actors, businessID, clinicID, userSSN, orgNo, alwaysCheck);
		}

		/// <summary>
		/// Process Claim Responses
		/// </summary>
		public System.Data.DataSet ProcessClaimResponses_V8(int businessID, string clinicID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			// Overload without a request ID; the next one forwards a Guid as well.
			return fkFacade.ProcessClaimResponses_V8(businessID, clinicID);
		}

		/// <summary>
		/// Process Claim Responses
		/// </summary>
		public System.Data.DataSet ProcessClaimResponses_V8(int businessID, string clinicID, Guid requestID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			// Same as the two-argument overload plus the request Guid.
			return fkFacade.ProcessClaimResponses_V8(businessID, clinicID, requestID);
		}

		public System.Data.DataSet ProcessDentalCareContractResponses_V8(int businessID, string clinicID)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;

			// Runs the V8 contract-response processing for one business and clinic.
			return fkFacade.ProcessDentalCareContractResponses_V8(businessID, clinicID);
		}

		public void TandenStatisticalVisitRequest_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, System.Data.DataRowView row, System.Data.DataSet dataset)
		{
			TandenFacade fkFacade = new TandenFacade();
			fkFacade.LoginInfo = this.LoginInfo;
			// Void; the caller's DataRowView and DataSet go down with the identity fields.
			fkFacade.TandenStatisticalVisitRequest_V8(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
		}
    }
}
