/*
 * Forwards dental claim, patient, contract and payment requests from the Dental facade to the data
 * layer's TandenFacade. Every method here creates a new TandenFacade, copies this facade's
 * LoginInfo onto it and makes one call with its arguments unchanged. It returns that call's result
 * as is. No state is kept between calls, so the methods can be called in any order, and none of
 * them catches exceptions, so data-layer errors reach the caller. Methods that take a
 * SqlConnection and SqlTransaction by ref run inside the caller's transaction, and a DataSet
 * passed by ref may be replaced by the callee.
 */
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Main;
using OPUS.Main;

namespace OPUS.Server.Facade
{
    public partial class Dental:Base
    {

        /// <summary>
        /// The DataSet returned is the data layer's result for dsToReverse. strUserSSN, businessID
        /// and organizationNumber are forwarded in the same order and are not checked here.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest(
            string strUserSSN, int businessID, string organizationNumber,
            DataSet dsToReverse,
            ref System.Data.SqlClient.SqlConnection sqlCon, ref System.Data.SqlClient.SqlTransaction trans)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The reversal runs on the caller's connection and transaction, both passed by ref.
            // Commit and rollback stay with the caller.
            return tandenFacade.TandenReverseAndSaveClaimRequest(strUserSSN, businessID,
                organizationNumber, dsToReverse, ref sqlCon, ref trans);

        }

        /// <summary>
        /// The int result is the data layer's answer for the given response message ID. This method
        /// adds no handling for a message that is not found, so that case yields whatever the data
        /// layer returns.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID(int SeFKResponseMessageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetFaktIDByFKResponseMessageID(SeFKResponseMessageID);
        }

        /// <summary>
        /// Gets invoice info with the invoice's services
        /// </summary>
        /// <param name="fkActorID">The patient.</param>
        /// <param name="claims">The invoice ids.</param>
        /// <returns></returns>
        public DataSet GetClaimInvoiceInfoByID(int fkActorID, List<string> claims)
        {
            // claims is passed as the same List instance, so a null or empty list reaches the data
            // layer unchecked.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimInvoiceInfoByID(fkActorID, claims);
        }

        /// <summary>
        /// claimID is a string key while the result is an int message ID. No conversion or check
        /// happens here.
        /// </summary>
        public int GetSeClaimMessageIdByClaimID(string claimID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeClaimMessageIdByClaimID(claimID);
        }

        /// <summary>
        /// Selects all SeClaimMessage messages by patient actorId 
        /// </summary>
        /// <param name="actorID"></param>
        /// <param name="submittedFrom"></param>
        /// <param name="submittedTo"></param>        
        /// <param name="claimTypes"></param>
        /// <param name="includeCorrections"></param>        
        /// <returns></returns>
        public DataSet GetSeClaimMessageByPatient(int actorID, DateTime submittedFrom, DateTime submittedTo, List<Int16> claimTypes, bool includeCorrections)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The date range, claim types and corrections flag are passed to the data layer
            // unchanged.
            return tandenFacade.GetSeClaimMessageByPatient(actorID, submittedFrom, submittedTo, claimTypes, includeCorrections);
        }

        /// <summary>
        /// ID is a list of string identifiers passed together with fkActorID, the same argument
        /// shape as GetClaimInvoiceInfoByID. Neither argument is validated here.
        /// </summary>
        public DataSet GetDentalConractInfoByID(int fkActorID, List<string> ID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetDentalConractInfoByID(fkActorID, ID);

        }

        /// <summary>
        /// Looks up by the same string claimID as GetSeClaimMessageIdByClaimID, but returns the
        /// data layer's DataSet instead of an int.
        /// </summary>
        public DataSet GetSeClaimMessageOwnerInfo(string claimID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeClaimMessageOwnerInfo(claimID);

        }















































        /// <summary>
        /// dsToSave is handed over without changes, and the result is the DataSet the data layer
        /// returns rather than dsToSave itself.
        /// </summary>
        public DataSet TandenSaveDentalCareContract(DataSet dsToSave)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.TandenSaveDentalCareContract(dsToSave);

        }




















        /// <summary>
        /// clinicID is a string in this group of clinic lookups, while fkActorID, where present, is
        /// an int.
        /// </summary>
        public DataSet GetClaimMessageByClinicID(string clinicID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageByClinicID(clinicID);

        }

        /// <summary>
        /// Adds fkActorID to the clinic lookup. Both values are forwarded in the same order.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageInfoByClinicID(clinicID, fkActorID);

        }

        /// <summary>
        /// Takes the same argument pair as GetClaimMessageInfoByClinicID and sends it to the
        /// subscription lookup instead.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSubscriptionInfoByClinicID(clinicID, fkActorID);
        }



        /// <summary>
        /// Fetches by a single int ID. GetClaimMessageByRecordID below takes a list of record IDs
        /// instead.
        /// </summary>
        public DataSet GetClaimMessageByID(int id)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageByID(id);
        }

        /// <summary>
        /// recordID is passed as the same List instance, so an empty or null list is left for the
        /// data layer to handle.
        /// </summary>
        public DataSet GetClaimMessageByRecordID(List<int> recordID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetClaimMessageByRecordID(recordID);
        }

        /// <summary>
        /// Takes the same kind of record ID list as GetClaimMessageByRecordID, but calls the data
        /// layer's GetNewClaimMessageByRecordID.
        /// </summary>
        public DataSet GetNewClaimMessageByRecordID(List<int> recordID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetNewClaimMessageByRecordID(recordID);
        }

        /// <summary>
        /// ClinicID is an int but PatientID is a string here. Both IDs and the date are forwarded
        /// as given, and the int count comes back unchanged.
        /// </summary>
        public int CountPreviousClaims(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // onlyNonSubmitted is passed through unchanged. Which claims it includes is decided by
            // the data layer.
            return tandenFacade.CountPreviousClaims(ClinicID, PatientID, date, onlyNonSubmitted);
        }

        /// <summary>
        /// updatedDataSet goes to the data layer unchanged, and the DataSet it returns is passed
        /// back to the caller.
        /// </summary>
        public DataSet UpdateSePreDefDentalContract(DataSet updatedDataSet)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.UpdateSePreDefDentalContract(updatedDataSet);

        }

        /// <summary>
        /// The extended and plain SeFK patient lookups here both take the patient's actor ID and
        /// differ only in the data-layer method they call.
        /// </summary>
        public DataSet GetExtendedSeFKInfoByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetExtendedSeFKInfoByActorID(actorID);

        }

        public DataSet GetSeFKPatientByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKPatientByActorID(actorID);

        }

        /// <summary>
        /// ds is a reference type, so changes the data layer makes to it are visible to the caller.
        /// PatientTableName and patientPK are forwarded unchanged with it.
        /// </summary>
        public DataSet GetSeFKPatientByActors(DataSet ds, string PatientTableName, string    patientPK)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKPatientByActors(ds, PatientTableName, patientPK);
        }

        /// <summary>
        /// Returns the data layer's DataSet for one response message ID.
        /// GetFaktIDByFKResponseMessageID takes the same kind of ID but returns an int.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID(int messageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKResponseMessageByID(messageID);

        }

        /// <summary>
        /// Uses the same actor-ID lookup shape as the SeFK patient calls, here for dental care
        /// contracts.
        /// </summary>
        public DataSet GetSeDentalCareContractByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeDentalCareContractByActorID(actorID);

        }

        /// <summary>
        /// Uses the same actor-ID lookup shape, calling GetSeFKATBByActorID.
        /// </summary>
        public DataSet GetSeFKATBByActorID(int actorID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSeFKATBByActorID(actorID);

        }

        /// <summary>
        /// Both TandenSaveClaimRequest overloads call SaveClaimRequest, and the argument count
        /// alone decides which data-layer overload runs. claimResponseType has the type that
        /// TandenValidateClaimRequest returns.
        /// </summary>
        public DataSet TandenSaveClaimRequest(
           DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV1.ValidateClaimResponseType claimResponseType)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Only the DataSet and response type reach the data layer here. Any remaining details
            // are left to the data layer's own overload.
            return tandenFacade.SaveClaimRequest(dsToValidate, claimResponseType);

        }

        /// <summary>
        /// This is the full overload, with licence, customer, record text and amount details. The
        /// two-argument overload below passes only the DataSet and the response type.
        /// </summary>
        public DataSet TandenSaveClaimRequest(
            DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV1.ValidateClaimResponseType claimResponseType,
            int employeeLicenseID, int businessLicenseID, int customerID,
            int customerTVRID, string recordTextPatient, string recordTextTVR,
            int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {

            // claimAmount and atbAmount are decimals forwarded without rounding or range checks,
            // and preassessment is passed straight through.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.SaveClaimRequest(dsToValidate, claimResponseType,
                employeeLicenseID, businessLicenseID, customerID,
                customerTVRID, recordTextPatient, recordTextTVR,
                userID, claimAmount, atbAmount, preassessment);

        }

        /// <summary>
        /// dsToValidate is passed by ref, so after validation the caller's variable may refer to a
        /// different DataSet.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV1.ValidateClaimResponseType TandenValidateClaimRequest(
            string strUserSSN, int businessID,
            string organizationNumber, ref DataSet dsToValidate,
            string country, string displayedPersonalNo,
            string euCertificate, string passportNo, OPUS.Main.FKClaimMode claimMode)
        {
            // claimMode is forwarded as the last argument. The returned ValidateClaimResponseType
            // is the type both TandenSaveClaimRequest overloads accept, so this result can be
            // handed on to a save.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.ValidateClaimRequest(strUserSSN, businessID, organizationNumber, ref dsToValidate,
                country, displayedPersonalNo, euCertificate, passportNo, claimMode);

        }

        public DataSet GetPaymentSpecificationByMessageID(int messageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The message ID goes in the second position and Guid.Empty in the first, which
            // mirrors the -1 used in GetPaymentSpecificationByRequestID.
            return tandenFacade.GetPaymentSpecificationByID(Guid.Empty, messageID);
        }

        /// <summary>
        /// Fetches payment specifications by the claim's GUID.
        /// </summary>
        /// <param name="requestID"></param>
        /// <returns></returns>
        public DataSet GetPaymentSpecificationByRequestID(Guid requestID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The request ID is paired with -1 in the second position.
            // GetPaymentSpecificationByMessageID below uses the same data call with Guid.Empty in
            // the first position instead.
            return tandenFacade.GetPaymentSpecificationByID(requestID, -1);

        }

        /// <summary>
        /// seFKResponseID and faktID go to the data layer together. The bool it returns is passed
        /// back without interpretation.
        /// </summary>
        public bool ResetSeClaimMessageTreated(int seFKResponseID, int faktID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.ResetSeClaimMessageTreated(seFKResponseID, faktID);
        }

        /// <summary>
        /// This and the following response getters each take only a businessID and return the
        /// DataSet from one data-layer call.
        /// </summary>
        public DataSet TandenGetPaymentSpecificationResponse(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetPaymentSpecificationResponse(businessID);

        }

        public DataSet TandenGetSubscriptionDentalcareResponse(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The facade name differs from the data-layer name. This calls
            // GetSubscriptionDentalCareNotificationResponse.
            return tandenFacade.GetSubscriptionDentalCareNotificationResponse(businessID);

        }

        public DataSet TandenGetErrorResponse(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetErrorResponse(businessID);

        }

        public DataSet TandenGetTestRoundTripResponse(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetTestRoundTripResponse(businessID);

        }

        public DataSet TandenGetPreAssessmentClaimResponse(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetPreAssessmentClaimResponse(businessID);

        }

        public DataSet TandenGetSubmitClaimResponse(int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetSubmitClaimResponse(businessID);

        }

        /// <summary>
        /// Retrieves all non handled <see cref="SeFKResponseMessage"/> messages for a given clinic.
        /// </summary>
        /// <param name="strUserSSN">The SSN for the user doing the call.</param>
        /// <param name="businessID">For logging purposes, referres to the clinic performing the request.</param>
        /// <param name="organizationNumber">Organization number.</param>
        /// <param name="clinicID">The id of the clinic to fetch messages for.</param>
        /// <returns>Count of the number of messages retrieved.</returns>
        public Int32 TandenGetMessage(string strUserSSN, int businessID, string organizationNumber, string clinicID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // The count returned is taken as is from the data layer.
            return tandenFacade.GetMessage(strUserSSN, businessID, organizationNumber, clinicID);
        }

        /// <summary>
        /// The Guid comes straight from the data layer. This method does not compare it with
        /// Guid.Empty or check it in any other way.
        /// </summary>
        public Guid TandenTestConnectivity(string strUserSSN, int businessID, string organizationNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.TestConnectivity(strUserSSN, businessID, organizationNo);
        }

        /// <summary>
        /// Adds clinicID and dentistID to the connectivity-test arguments. Like
        /// TandenTestConnectivity, it returns the data layer's Guid unchanged.
        /// </summary>
        public Guid TandenTestRoundTrip(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TestRoundTrip(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
        }

        /// <summary>
        /// dsToValidate is not ref here, but a DataSet is a reference type, so changes the data
        /// layer makes to its tables are still visible to the caller.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest(
            string strUserSSN, int businessID,
            string organizationNumber, int currentRow, DataSet dsToValidate,
            string country, string displayedPersonalNo,
            string euCertificate, string passportNo)
        {

            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // currentRow is passed through unchanged, together with the DataSet it refers to.
            return tandenFacade.SubmitAndSaveClaimRequest(strUserSSN, businessID,
                organizationNumber, currentRow, dsToValidate,
                country, displayedPersonalNo,
                euCertificate, passportNo);

        }

        /// <summary>
        /// Takes the identity arguments of TandenValidateClaimRequest plus the licence, customer
        /// and amount arguments of the long TandenSaveClaimRequest overload. Many neighbouring
        /// arguments share a type, such as the four license and customer ints and the two
        /// record-text strings, so a swap in the forwarding call would still compile. Keep both
        /// argument lists in the same order.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest(string strUserSSN, int businessID,
            string organizationNumber, DataSet dsToValidate,
            string country, string displayedPersonalNo,
            string euCertificate, string passportNo,
            int employeeLicenseID, int businessLicenseID, int customerID,
            int customerTVRID, string recordTextPatient, string recordTextTVR,
            int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // Validation and saving happen in a single data-layer call. dsToValidate is not ref
            // here, unlike in TandenValidateClaimRequest.
            return tandenFacade.ValidateAndSaveClaimRequest(
                strUserSSN, businessID,
                organizationNumber, dsToValidate,
                country, displayedPersonalNo,
                euCertificate, passportNo,
                employeeLicenseID, businessLicenseID, customerID,
                customerTVRID, recordTextPatient, recordTextTVR,
                userID, claimAmount, claimMode, atbAmount, preassessment);

        }

        /// <summary>
        /// clinicID comes last here, after the identity fields. The Guid returned comes straight
        /// from the data layer.
        /// </summary>
        public Guid TandenUpdateSubscription(
            string strUserSSN, int businessID,
            string organizationNumber, ref DataSet ds,
            string country, string displayedPersonalNo,
            string euCertificate, string passportNo, string clinicID
            )
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // ds is passed by ref, so the caller's variable may be replaced by the data layer.
            return tandenFacade.TandenUpdateSubscription(
                strUserSSN, businessID,
                organizationNumber, ref ds,
                country, displayedPersonalNo,
                euCertificate, passportNo, clinicID);
        }

        /// <summary>
        /// Sends one contract as a DataRow plus a list of diagnosis strings. The data-layer method
        /// is spelled TandenSubmitDentalcareContract, with a lowercase c.
        /// </summary>
        public Guid TandenSubmitDentalCareContract(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.TandenSubmitDentalcareContract(contractRow, diagnosisList, strUserSSN, businessID);

        }

        /// <summary>
        /// dsToValidate is passed by ref here as well, and the Guid returned is the data layer's
        /// result.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest(
            string strUserSSN, int businessID,
            string organizationNumber, ref DataSet dsToValidate,
            string country, string displayedPersonalNo,
            string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.TandenPreAssessmentClaimRequest(strUserSSN, businessID, organizationNumber, ref dsToValidate,
                country, displayedPersonalNo, euCertificate, passportNo);

        }

        /// <summary>
        /// businessID comes before strUserSSN here, the reverse of TandenCheckPatient, and the
        /// data-layer call keeps this order. surname is also passed before name.
        /// </summary>
        public DataSet TandenRegisterPatient(
            int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name,
            DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.RegisterPatient(
                businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo,
                euCertificate, passportNo);
        }

        public DataSet TandenCheckPatient(
            string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country,
            string euCertificate, string passportNo, bool override24)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            // override24 is passed through unchanged. Its effect is decided by the data layer.
            return tandenFacade.CheckPatient(
                strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);

        }

        /// <summary>
        /// This method is virtual, so a subclass can replace the batch patient check. The
        /// column-name arguments tell the data layer which columns of the given table to read.
        /// </summary>
        public virtual DataSet TandenCheckPatients(
            string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName,
            string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo,
            string columnNameEuCertificate, string columnNamePassportNo)
        {
            // Unlike TandenCheckPatient, this takes no override24 argument. The table and column
            // names are forwarded with ds unchanged.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.CheckPatients(
                strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo,
                columnNameEuCertificate, columnNamePassportNo);

        }
    }
}
