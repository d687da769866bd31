/*
 * Passes the dental claim, patient-check, subscription and care-contract calls of the web service
 * on to the Dental business object. Each method creates a new Dental, gives it this service's
 * LoginInfo, and returns the Dental result unchanged. Methods that need the caller's personal
 * identity number do not take it as a parameter. They read it from the process-wide OpusGlobal
 * instance at call time and add it to the forwarded arguments. Ref parameters are passed on by
 * reference, so any change Dental makes to a connection, transaction or dataset reaches the
 * caller.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Web;
using System.Web.Services;
using OPUS.Server.Facade;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV1;
using OPUS.Global;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {

        /// <summary>
        /// Both sqlCon and trans are forwarded by ref, so the reversal and the save run inside the
        /// caller's connection and transaction. They commit or roll back together with the caller's
        /// other work, and any reassignment Dental makes to either variable shows up in the
        /// caller's variables.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            // The identity number comes from OpusGlobal.Instance().ActiveUser at the moment of the
            // call, not from LoginInfo. Each call therefore uses whichever user is active then.
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenReverseAndSaveClaimRequest(personalIdentityNumber, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }




        /// <summary>
        /// The clinic id is a string and the actor id an int. Both are passed through unchecked,
        /// and the same pair is used by GetClaimMessageInfoByClinicID below.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSubscriptionInfoByClinicID(clinicID, fkActorID);
        }        

        public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetClaimMessageInfoByClinicID(clinicID, fkActorID);
        }

        /// <summary>
        /// Unlike the two methods above, this lookup takes only the clinic id and no actor id.
        /// </summary>
        public DataSet GetClaimMessageByClinicID(string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetClaimMessageByClinicID(clinicID);
        }




















        public DataSet TandenSaveDentalCareContract(DataSet dsToSave)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenSaveDentalCareContract(dsToSave);
        }







        /// <summary>
        /// The dataset goes to Dental as given. Whatever Dental returns, typically the saved data,
        /// is handed back unchanged.
        /// </summary>
        public DataSet UpdateSePreDefDentalContract(DataSet updatedDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.UpdateSePreDefDentalContract(updatedDataSet);
        }

        public DataSet GetExtendedSeFKInfoByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetExtendedSeFKInfoByActorID(actorID);
        }

        public DataSet GetSeFKPatientByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKPatientByActorID(actorID);
        }

        /// <summary>
        /// PatientTableName and patientPK are forwarded as plain strings naming a table and key
        /// column inside ds. Nothing here checks that they exist in the dataset.
        /// </summary>
        public DataSet GetSeFKPatientByActors(DataSet ds, string PatientTableName, string patientPK)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKPatientByActors(ds, PatientTableName, patientPK);
        }

        public DataSet GetSeFKResponseMessageByID(int messageID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKResponseMessageByID(messageID);
        }

        public DataSet GetSeDentalCareContractByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeDentalCareContractByActorID(actorID);
        }

        public DataSet GetSeFKATBByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKATBByActorID(actorID);
        }

        /// <summary>
        /// dsToValidate is passed by ref, so the caller's variable holds the dataset as Dental
        /// leaves it. The returned ValidateClaimResponseType is what TandenSaveClaimRequest takes
        /// as its second argument.
        /// </summary>
        public ValidateClaimResponseType TandenValidateClaimRequest(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateClaimRequest(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        /// <summary>
        /// This overload forwards every licence, customer, text, user and amount value in the same
        /// order it receives them. The amounts are both decimal, so swapping claimAmount and
        /// atbAmount still compiles.
        /// </summary>
        public DataSet TandenSaveClaimRequest(DataSet dsToValidate, ValidateClaimResponseType claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenSaveClaimRequest(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
        }

        /// <summary>
        /// This short overload passes only the dataset and the validation response. What Dental
        /// does with the remaining values is decided by its own matching overload.
        /// </summary>
        public DataSet TandenSaveClaimRequest(DataSet dsToValidate, ValidateClaimResponseType claimResponseType)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenSaveClaimRequest(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// This method is virtual, so a subclass may replace the forwarding. The column-name
        /// arguments say where in tableName each patient field is read, and they are forwarded as
        /// strings.
        /// </summary>
        public virtual DataSet TandenCheckPatients(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenCheckPatients(personalIdentityNumber, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        /// <summary>
        /// override24 and the identity values are forwarded unchanged. Any rule tied to the flag
        /// lives in Dental.
        /// </summary>
        public DataSet TandenCheckPatient(int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenCheckPatient(personalIdentityNumber, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
        }

        public DataSet TandenRegisterPatient(int businessID, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertficate, string passportNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // Here the identity number is placed after businessID, whereas the other methods in
            // this file pass it first. Keep this order if the call is edited, because both values
            // are not of the same type only by chance of position.
            return d.TandenRegisterPatient(businessID, personalIdentityNumber, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }

        /// <summary>
        /// The result is a Guid produced by Dental. dsToValidate is passed by ref as in
        /// TandenValidateClaimRequest.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenPreAssessmentClaimRequest(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        public Guid TandenSubmitDentalCareContract(DataRow contractRow, List<string> diagnosisList)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // The clinic id comes from the active business's ActorID, not from the caller. The
            // caller supplies only the contract row and the diagnosis list.
            Int32 clinicID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            return d.TandenSubmitDentalCareContract(contractRow, diagnosisList, personalIdentityNumber, clinicID);
        }

        /// <summary>
        /// Unlike TandenSubmitDentalCareContract, clinicID here is a string supplied by the caller.
        /// ds is passed by ref.
        /// </summary>
        public Guid TandenUpdateSubscription(int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenUpdateSubscription(personalIdentityNumber, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo, clinicID);
        }

        /// <summary>
        /// The identity number is prepended, and the remaining arguments keep their order. Several
        /// int and decimal parameters sit side by side, so a swapped argument is not caught by the
        /// compiler.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest(int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateAndSaveClaimRequest(personalIdentityNumber, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// currentRow is forwarded as given, together with the whole dataset. No bounds check is
        /// made here.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest(int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenSubmitAndSaveClaimRequest(personalIdentityNumber, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Returns the Guid that Dental produces for the round-trip test. The result of that test
        /// is fetched later through TandenGetTestRoundTripResponse.
        /// </summary>
        public Guid TandenTestRoundTrip(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenTestRoundTrip(personalIdentityNumber, businessID, organizationNo, clinicID, dentistID);
        }

        /// <summary>
        /// The connectivity test takes only the business and organisation number, plus the active
        /// user's identity number.
        /// </summary>
        public Guid TandenTestConnectivity(int businessID, string organizationNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenTestConnectivity(personalIdentityNumber, businessID, organizationNo);
        }

        /// <summary>
        /// Returns the int that Dental produces for the message fetch for this clinic.
        /// </summary>
        public int TandenGetMessage(int businessID, string organizationNo, string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenGetMessage(personalIdentityNumber, businessID, organizationNo, clinicID);
        }

        /// <summary>
        /// These TandenGet…Response methods take only businessID and do not read the active user.
        /// </summary>
        public DataSet TandenGetSubmitClaimResponse(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetSubmitClaimResponse(businessID);
        }

        public DataSet TandenGetPreAssessmentClaimResponse(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetPreAssessmentClaimResponse(businessID);
        }

        public DataSet TandenGetTestRoundTripResponse(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetTestRoundTripResponse(businessID);
        }

        public DataSet TandenGetErrorResponse(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetErrorResponse(businessID);
        }

        public DataSet TandenGetSubscriptionDentalcareResponse(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetSubscriptionDentalcareResponse(businessID);
        }

        public DataSet TandenGetPaymentSpecificationResponse(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetPaymentSpecificationResponse(businessID);
        }

        /// <summary>
        /// Returns Dental's bool unchanged. Both ids are forwarded without checks.
        /// </summary>
        public bool ResetSeClaimMessageTreated(int seFKResponseID, int faktID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.ResetSeClaimMessageTreated(seFKResponseID, faktID);
        }
    }
}
