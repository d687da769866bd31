/*
 * Forwards the V2 claim, patient-check, dental care contract, subscription, message-retrieval and
 * payment-specification operations of the partial Dental facade to TandenFacade. Each method
 * builds a new TandenFacade, assigns this object's LoginInfo to it and returns the helper's result
 * as is, so nothing persists between calls. The update methods take a SqlConnection and
 * SqlTransaction by ref, which lets a caller run several of them inside one transaction it owns.
 * Some wrappers forward to a differently named helper method, or supply a fixed argument, so the
 * public name does not always match the target.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.Server.Facade
{
  public partial class Dental : Base, IDisposable
    {
    /// <summary>
    /// Because dsToValidate is passed by ref, the caller's variable refers afterwards to whatever
    /// DataSet the helper left in it. Results should be read from that variable, not from a
    /// reference saved before the call.
    /// </summary>
    public ValidateClaimResponse2Type TandenValidateClaimRequest_V2(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenValidateClaimRequest_V2(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
    }

    /// <summary>
    /// This full overload carries license, customer, record-text, user, amount and preassessment
    /// values along with the validation response. The two-argument overload below passes only the
    /// DataSet and the response, so the data handed to the helper depends on which overload is
    /// chosen.
    /// </summary>
    public DataSet TandenSaveClaimRequest_V2(DataSet dsToValidate, ValidateClaimResponse2Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.SaveClaimRequest_V2(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
    }

    /// <summary>
    /// This short overload maps to the helper's two-argument SaveClaimRequest_V2.
    /// </summary>
    public DataSet TandenSaveClaimRequest_V2(DataSet dsToValidate, ValidateClaimResponse2Type claimResponseType)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.SaveClaimRequest_V2(dsToValidate, claimResponseType);
    }

    /// <summary>
    /// Two RecordMessageType values are forwarded in the order start-treatment, then high-cost.
    /// With no return value, the caller gets no result from this wrapper to check.
    /// </summary>
    public void UpdateSeFkPatientActorRecordMessage_V2(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.UpdateSeFkPatientActorRecordMessage_V2(patientID, recordMessageStartTreatment, recordMessageHighCost);
    }

    /// <summary>
    /// The connection and transaction are passed by ref, so if the helper replaces either one, the
    /// caller sees the new value. Nothing here commits, rolls back or closes them, so the caller
    /// keeps ownership; the same holds for every method in this file that takes them.
    /// </summary>
    public void UpdateSeClaimMessageActive_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.UpdateSeClaimMessageActive_V2(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
    }

    public void UpdateSeClaimMessageTreated_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.UpdateSeClaimMessageTreated_V2(ref sqlConn, ref sqlTransaction, updatedDataSet);
    }

    /// <summary>
    /// The whole id list is handed over in one call, and an empty list is passed on as is.
    /// </summary>
    public void UpdateSeContractMessageTreated_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.UpdateSeContractMessageTreated_V2(ref sqlConn, ref sqlTransaction, idToUpdate);
    }

    public void UpdateSeClaimMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.UpdateSeClaimMessage_V2(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
    }

    /// <summary>
    /// The public name spells DentalCare, but the target is UpdateSeDentalcareContractMessage_V2
    /// with a lowercase c, and that spelling must be kept when editing.
    /// </summary>
    public void UpdateSeDentalCareContractMessage_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.UpdateSeDentalcareContractMessage_V2(ref sqlConn, ref sqlTransaction, updatedDataSet);
    }

    /// <summary>
    /// Nine arguments forward in order. correctionPATDR_ID and correctionFKDR_ID are both int and
    /// sit side by side, so the compiler would not catch a swap of the two.
    /// </summary>
    public void UpdateSeClaimMessageCorrection(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.UpdateSeClaimMessageCorrection(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
    }

    /// <summary>
    /// The list is passed whole, and the helper's bool is returned unchanged.
    /// </summary>
    public bool SetPatient100ByJournalID_V2(List<int> ID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.SetPatient100ByJournalID_V2(ID);
    }

    public bool UpdateClaimIDBySeClaimMessageID_V2(int SeClaimMessageID, string newClaimID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.UpdateClaimIDBySeClaimMessageID_V2(SeClaimMessageID, newClaimID);
    }

    public bool DeletePaymentSpecificationByID_V2(int SeFKResponseMessageID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.DeletePaymentSpecificationByID_V2(SeFKResponseMessageID);
    }

    public bool DeleteDentalContractMesssageByID_V2(int SeDentalCareContractMessageID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.DeleteDentalContractMesssageByID_V2(SeDentalCareContractMessageID);
    }

    /// <summary>
    /// This takes a list of request Guids plus the caller's connection and transaction by ref, in
    /// the same pattern as the Update methods above.
    /// </summary>
    public void SaveHandledFKResponseMessages_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.SaveHandledFKResponseMessages_V2(ref sqlConn, ref sqlTransaction, requestID);
    }

    /// <summary>
    /// This overload is virtual, so a subclass can replace it. The table and column names arrive as
    /// strings that go straight to the helper, and a misspelled name is not detected at this layer.
    /// </summary>
    public virtual DataSet TandenCheckPatients_V2(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenCheckPatients_V2(strUserSSN, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
    }

    public DataSet TandenCheckPatient_V2(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenCheckPatient_V2(strUserSSN, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
    }

    public DataSet TandenRegisterPatient_V2(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenRegisterPatient_V2(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// This returns a Guid from the helper rather than a DataSet. Like the validate method, it
    /// passes dsToValidate by ref.
    /// </summary>
    public Guid TandenPreAssessmentClaimRequest_V2(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenPreAssessmentClaimRequest_V2(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// A single DataRow and a diagnosis list go to the helper, whose method name spells Dentalcare
    /// with a lowercase c.
    /// </summary>
    public Guid TandenSubmitDentalCareContract_V2(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenSubmitDentalcareContract_V2(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
    }

    public Guid TandenUpdateSubscription_V2(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenUpdateSubscription_V2(strUserSSN, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// On forwarding, the Tanden prefix is dropped: the target is SaveDentalCareContract_V2.
    /// </summary>
    public DataSet TandenSaveDentalCareContract_V2(DataSet dsToSave)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.SaveDentalCareContract_V2(dsToSave);
    }

    /// <summary>
    /// Used to save a startTreatment Record to DB
    /// </summary>
    public void TandenCreateSeTVR2008StartTreatmentRecord_V2(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.CreateSeTVR2008StartTreatmentRecord_V2(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
    }

    /// <summary>
    /// Used to save a high cost Record to DB
    /// </summary>
    public void TandenCreateSeTVR2008HighCostRecord_V2(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.CreateSeTVR2008HighCostRecord_V2(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
    }

    /// <summary>
    /// This is the combined entry point that takes both the validation inputs and the save inputs
    /// plus claimMode. Unlike TandenValidateClaimRequest_V2, dsToValidate is passed by value here,
    /// so a DataSet the helper substitutes reaches the caller only through the returned value.
    /// </summary>
    public DataSet TandenValidateAndSaveClaimRequest_V2(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenValidateAndSaveClaimRequest_V2(strUserSSN, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
    }

    /// <summary>
    /// currentRow is forwarded without being checked against the DataSet's row count.
    /// </summary>
    public DataSet TandenSubmitAndSaveClaimRequest_V2(string strUserSSN, int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenSubmitAndSaveClaimRequest_V2(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
    }

    public Guid TandenTestRoundTrip_V2(string strUserSSN, int businessID, string organizationNumber, string clinicID, string dentistID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenTestRoundTrip_V2(strUserSSN, businessID, organizationNumber, clinicID, dentistID);
    }

    /// <summary>
    /// This takes only the user SSN, business and organization number, while the round-trip test
    /// above also needs clinic and dentist ids. Both return the helper's Guid.
    /// </summary>
    public Guid TandenTestConnectivity_V2(string strUserSSN, int businessID, string organizationNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenTestConnectivity_V2(strUserSSN, businessID, organizationNo);
    }

    /// <summary>
    /// This second virtual overload shares the name but returns void and takes a list of actor ids.
    /// It forwards to the helper's CheckPatients, not to TandenCheckPatients_V2.
    /// </summary>
    public virtual void TandenCheckPatients_V2(List<int> actors, int businessID, string userSSN, string orgNo)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      tf.CheckPatients(actors, businessID, userSSN, orgNo);
    }

    /// <summary>
    /// Three overloads share this name. The ones without and with requestID both return int, and
    /// adding saveToDB changes the return type to FKResponseResultType. Each forwards to the helper
    /// overload with the same argument list.
    /// </summary>
    public int TandenGetMessage_V2(string strUserSSN, int businessID, string organizationNumber, string clinicID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenGetMessage_V2(strUserSSN, businessID, organizationNumber, clinicID);
    }

    public int TandenGetMessage_V2(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenGetMessage_V2(strUserSSN, businessID, organizationNumber, clinicID, requestID);
    }

    public FKResponseResultType TandenGetMessage_V2(string strUserSSN, int businessID, string organizationNumber, string clinicID, Guid requestID, bool saveToDB)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.TandenGetMessage_V2(strUserSSN, businessID, organizationNumber, clinicID, requestID, saveToDB);
    }


    public DataSet TandenGetPreAssessmentClaimResponse_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetPreAssessmentClaimResponse_V2(businessID);
    }

    public DataSet TandenGetTestRoundTripResponse_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetTestRoundTripResponse_V2(businessID);
    }

    public DataSet TandenGetErrorResponse_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetErrorResponse_V2(businessID);
    }

    public DataSet TandenGetSubscriptionDentalcareResponse_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      // The public name says SubscriptionDentalcareResponse, but the helper method is
      // GetSubscriptionDentalCareNotificationResponse_V2.
      return tf.GetSubscriptionDentalCareNotificationResponse_V2(businessID);
    }

    public DataSet TandenGetPaymentSpecificationResponse_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetPaymentSpecificationResponse_V2(businessID);
    }

    /// <summary>
    /// Both arguments are int, seFKResponseID then faktID, so their order at call sites must be
    /// kept.
    /// </summary>
    public bool ResetSeClaimMessageTreated_V2(int seFKResponseID, int faktID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.ResetSeClaimMessageTreated_V2(seFKResponseID, faktID);
    }

    public DataSet UpdateSePreDefDentalContract_V2(DataSet updatedDataSet)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.UpdateSePreDefDentalContract_V2(updatedDataSet);
    }

    public DataSet GetClaimMessageByClinicID_V2(string clinicID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetClaimMessageByClinicID_V2(clinicID);
    }

    /// <summary>
    /// clinicID is a string in these lookups, while fkActorID and includeTreated are passed through
    /// unchanged.
    /// </summary>
    public DataSet GetClaimMessageInfoByClinicID_V2(string clinicID, int fkActorID, bool includeTreated)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetClaimMessageInfoByClinicID_V2(clinicID, fkActorID, includeTreated);
    }

    public DataSet GetSubscriptionInfoByClinicID_V2(string clinicID, int fkActorID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSubscriptionInfoByClinicID_V2(clinicID, fkActorID);
    }

    public DataSet GetPaymentSpecificationByRequestID_V2(Guid requestID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      // This shares GetPaymentSpecificationByID_V2 with the message-id wrapper below. Here the
      // caller's request Guid fills the first argument and -1 fills the second.
      return tf.GetPaymentSpecificationByID_V2(requestID, -1);
    }

    public DataSet GetPaymentSpecificationByMessageID_V2(int messageID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      // This mirrors the method above: Guid.Empty goes in the first argument and the caller's
      // messageID in the second.
      return tf.GetPaymentSpecificationByID_V2(Guid.Empty,messageID);
    }

    public DataSet GetClaimMessageByID_V2(int id)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetClaimMessageByID_V2(id);
    }

    public DataSet GetClaimMessageByRecordID_V2(List<int> recordID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetClaimMessageByRecordID_V2(recordID);
    }

    /// <summary>
    /// Like the method above, this takes a list of record ids, but it forwards to the separate
    /// helper method GetNewClaimMessageByRecordID_V2.
    /// </summary>
    public DataSet GetNewClaimMessageByRecordID_V2(List<int> recordID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetNewClaimMessageByRecordID_V2(recordID);
    }

    /// <summary>
    /// ClinicID is an int here, unlike the string clinicID used by the lookups above. PatientID,
    /// date and onlyNonSubmitted go to the helper unchanged.
    /// </summary>
    public int CountPreviousClaims_V2(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.CountPreviousClaims_V2(ClinicID, PatientID, date, onlyNonSubmitted);
    }




    /// <summary>
    /// Returns the examination data from Dental for the passed in ExaminationID
    /// </summary>
    /// <returns>the dataset containing the examinationdata</returns>
    public DataSet GetDentalExaminationById_V2(int ExaminationID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetDentalExaminationById_V2(ExaminationID);
    }

    public DataSet GetSePreDefDentalContractByBusinessID_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSePreDefDentalContractByBusinessID_V2(businessID);
    }







    public DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.ProcessDentalCareContractResponses_V2(businessID, clinicID);
    }

    /// <summary>
    /// There are two overloads, with and without a requestID Guid, and each forwards to the helper
    /// overload that has the same arguments.
    /// </summary>
    public DataSet ProcessClaimResponses_V2(int businessID, string clinicID, Guid requestID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.ProcessClaimResponses_V2(businessID, clinicID, requestID);
    }

    public DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.ProcessClaimResponses_V2(businessID, clinicID);
    }

    /// <summary>
    /// This is the submit-claim counterpart of the businessID-keyed response getters above,
    /// forwarded to GetSubmitClaimResponse_V2 without the Tanden prefix.
    /// </summary>
    public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
    {
      TandenFacade tf = new TandenFacade();
      tf.LoginInfo = this.LoginInfo;
      return tf.GetSubmitClaimResponse_V2(businessID);
    }
    }
}
