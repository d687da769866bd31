/*
 * Exposes dental claim, care-contract, patient, certificate and statistics operations on the
 * server facade by handing each call to the data-access TandenFacade. Every method follows the
 * same three steps: build a new TandenFacade, copy this object's LoginInfo onto it, and pass the
 * arguments straight through, returning whatever the data-access method returns. No state is kept
 * between calls here; LoginInfo is the only value this layer adds. Methods that take a
 * SqlConnection and SqlTransaction by ref hand the caller's objects down, so that work runs on
 * whatever connection and transaction the caller supplies, and any object the data layer assigns
 * back is visible to the caller afterwards.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Remoting;
using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
  public partial class Dental : Base
    {


    /// <summary>
    /// Returns the data layer's DataSet for one actor ID as is; this method adds no filtering,
    /// caching or null check on the result.
    /// </summary>
    public DataSet GetSeFKATBByActorID_V7(int actorID)
    {
      // A fresh data-access object is built on every call, so LoginInfo has to be copied onto it
      // in each method before any query method runs.
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeFKATBByActorID_V7(actorID);
    }

    /// <summary>
    /// The caller names the patient table and its key column as plain strings, and the DataSet,
    /// table name and key name are forwarded unchanged; no check on those names happens at this
    /// level.
    /// </summary>
    public DataSet GetSeFKPatientByActors_V7(DataSet ds, string PatientTableName, string patientPK)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeFKPatientByActors_V7(ds, PatientTableName, patientPK);
    }

    /// <summary>
    /// Same pattern as the other lookups: the clinic ID string goes to the data layer unchanged,
    /// and the resulting DataSet is returned to the caller.
    /// </summary>
    public DataSet GetClaimMessageByClinicID_V7(string clinicID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageByClinicID_V7(clinicID);
    }

    /// <summary>
    /// includeTreated is forwarded as given, so the data layer alone decides which rows that flag
    /// adds or removes.
    /// </summary>
    public DataSet GetClaimMessageInfoByClinicID_V7(string clinicID, int fkActorID, bool includeTreated)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageInfoByClinicID_V7(clinicID, fkActorID, includeTreated);
    }

    /// <summary>
    /// includeInactiveContracts defaults to false, so a caller that passes three arguments still
    /// makes the four-argument data-layer call, with false in the last slot.
    /// </summary>
    public DataSet GetSubscriptionInfoByClinicID_V7(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSubscriptionInfoByClinicID_V7(clinicID, fkActorID, includeTreated, includeInactiveContracts);
    }


    /// <summary>
    /// Returns the data layer's int result directly; this method adds no translation or default
    /// value when nothing is found.
    /// </summary>
    public int GetFaktIDByFKResponseMessageID_V7(int SeFKResponseMessageID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetFaktIDByFKResponseMessageID_V7(SeFKResponseMessageID);
    }

    /// <summary>
    /// The list of claim strings is passed by reference to the same List object; an empty or null
    /// list reaches the data layer exactly as the caller gave it.
    /// </summary>
    public DataSet GetClaimInvoiceInfoByID_V7(int fkActorID, List<string> claims)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimInvoiceInfoByID_V7(fkActorID, claims);
    }

    /// <summary>
    /// Mirrors the claim-invoice lookup above, but for contract IDs; the method name's spelling is
    /// kept in the data-layer call it forwards to.
    /// </summary>
    public DataSet GetDentalConractInfoByID_V7(int fkActorID, List<string> ID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetDentalConractInfoByID_V7(fkActorID, ID);
    }


    /// <summary>
    /// Single-ID lookup; the list-based lookups below take many record IDs at once instead.
    /// </summary>
    public DataSet GetClaimMessageByID_V7(int id)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageByID_V7(id);
    }

    /// <summary>
    /// The record-ID list is forwarded unchanged; the next method takes the same argument but calls
    /// a different data-layer query.
    /// </summary>
    public DataSet GetClaimMessageByRecordID_V7(List<int> recordID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetClaimMessageByRecordID_V7(recordID);
    }

    /// <summary>
    /// Differs from GetClaimMessageByRecordID_V7 only in the data-layer method it calls; both
    /// accept the same List&lt;int&gt; of record IDs.
    /// </summary>
    public DataSet GetNewClaimMessageByRecordID_V7(List<int> recordID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetNewClaimMessageByRecordID_V7(recordID);
    }

    /// <summary>
    /// The clinic is an int here while the patient is a string, and both go down in that order
    /// together with the date and the onlyNonSubmitted flag.
    /// </summary>
    public int CountPreviousClaims_V7(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.CountPreviousClaims_V7(ClinicID, PatientID, date, onlyNonSubmitted);
    }




    /// <summary>
    /// Looks up one examination by its integer ID and returns the data layer's DataSet.
    /// </summary>
    public DataSet GetDentalExaminationById_V7(int ExaminationID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetDentalExaminationById_V7(ExaminationID);
    }

    /// <summary>
    /// Contract lookup by ID alone; the next method narrows the same lookup with a message request
    /// Guid.
    /// </summary>
    public DataSet GetSeDentalCareContractByID_V7(int ID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeDentalCareContractByID_V7(ID);
    }

    /// <summary>
    /// Takes both the contract ID and the Guid of a message request, and forwards the pair in that
    /// order.
    /// </summary>
    public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V7(int seDentalCareContractId, Guid messageGuid)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSeDentalCareContractByIdAndMessageRequestId_V7(seDentalCareContractId, messageGuid);
    }


    /// <summary>
    /// The DentalCareContractCreationType value is passed through untouched, so the contract type
    /// used for the lookup is decided entirely by the caller.
    /// </summary>
    public DataSet GetDentalCareContractByPatientID_V7(int patientID, DentalCareContractCreationType type)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.GetDentalCareContractByPatientID_V7(patientID, type);
    }









    /// <summary>
    /// Returns nothing; its only effect is whatever the data-layer update does for this actor,
    /// contract and new end date.
    /// </summary>
    public void UpdateAfterChangedEndDateOfDentalCareContract_V7(int actorID, int seDentalCareContractId, DateTime endDate)
    {      
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      f.UpdateAfterChangedEndDateOfDentalCareContract_V7(actorID, seDentalCareContractId, endDate);      
    }
























    /// <summary>
    /// The facade name carries a Tanden prefix that the data-layer method lacks; all ten arguments,
    /// including both dates, the decimal amount and codeX, are forwarded in the same order.
    /// </summary>
    public void TandenCreateSeTVR2008HighCostRecord_V8(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = LoginInfo;
      df.CreateSeTVR2008HighCostRecord_V8(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
    }

    /// <summary>
    /// Like the high-cost record method above but with one start-treatment date and no amount;
    /// codeX is again forwarded last.
    /// </summary>
    public void TandenCreateSeTVR2008StartTreatmentRecord_V8(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = LoginInfo;
      df.CreateSeTVR2008StartTreatmentRecord_V8(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
    }

    /// <summary>
    /// Forwards to SaveDentalCareContract_V8 and returns its DataSet, which may be a different
    /// object from dsToSave.
    /// </summary>
    public DataSet TandenSaveDentalCareContract_V8(DataSet dsToSave)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.SaveDentalCareContract_V8(dsToSave);
    }

    /// <summary>
    /// ds is passed by ref, so if the data layer assigns a new DataSet to it the caller's variable
    /// refers to that one after the call; the Guid result also comes straight from the data layer.
    /// </summary>
    public Guid TandenUpdateSubscription_V8(string strUserSSN, int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenUpdateSubscription_V8(strUserSSN, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// Sends one contract row plus the user identity fields (country, displayed personal number, EU
    /// certificate, passport number) and returns the data layer's Guid.
    /// </summary>
    public Guid TandenModifyDentalCareContract_V8(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenModifyDentalCareContract_V8(contractRow, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// The data-layer method name differs only in the casing of Dentalcare; the diagnosis list is
    /// forwarded alongside the contract row.
    /// </summary>
    public Guid TandenSubmitDentalCareContract_V8(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenSubmitDentalcareContract_V8(contractRow, diagnosisList, strUserSSN, businessID, country, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// Returns an int rather than a Guid, unlike the claim pre-assessment below; dsToValidate is
    /// ref, so any replacement DataSet reaches the caller.
    /// </summary>
    public int TandenPreAssessmentSTBRequest_V8(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenPreAssessmentSTBRequest_V8(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
    }

    /// <summary>
    /// Same argument set as the STB pre-assessment minus cause, and returns a Guid; dsToValidate is
    /// again passed by ref.
    /// </summary>
    public Guid TandenPreAssessmentClaimRequest_V8(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenPreAssessmentClaimRequest_V8(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// Registers a patient using both the business ID and the actor ID plus name and birthdate, and
    /// returns the data layer's DataSet.
    /// </summary>
    public DataSet TandenRegisterPatient_V8(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenRegisterPatient_V8(businessID, strUserSSN, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertificate, passportNo);
    }

    /// <summary>
    /// override34 is forwarded unchanged as the last argument; this layer attaches no behaviour to
    /// it.
    /// </summary>
    public DataSet TandenCheckPatient_V8(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override34)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenCheckPatient_V8(strUserSSN, businessID, clinicID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override34);

    }

    /// <summary>
    /// Declared virtual so a subclass can replace it; the base version forwards the five column
    /// names so the caller chooses which columns of tableName hold actor ID, country, displayed
    /// personal number, EU certificate and passport number.
    /// </summary>
    public virtual DataSet TandenCheckPatients_V8(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds, string tableName,
                                         string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo,
                                         string columnNameEuCertificate, string columnNamePassportNo)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenCheckPatients_V8(strUserSSN, businessID, clinicID, orgNo, ds, tableName, columnNamePatientActorID,
                                        columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
    }

    /// <summary>
    /// Both strings are ref, so the expiry date and certificate text written by
    /// GetCertificateInfo_V8 reach the caller; the bool result is passed back unchanged.
    /// </summary>
    public bool TandenGetCertificateInfo_V8(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetCertificateInfo_V8(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
    }

    /// <summary>
    /// Uses the caller's connection and transaction by ref, so the save takes part in the caller's
    /// transaction rather than opening its own at this level.
    /// </summary>
    public void SaveHandledFKResponseMessages_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      df.SaveHandledFKResponseMessages_V8(ref sqlConn, ref sqlTransaction, requestID);
    }

    /// <summary>
    /// The bool result comes directly from the data-layer delete; the method name's triple s is
    /// kept in the call.
    /// </summary>
    public bool DeleteDentalContractMesssageByID_V8(int SeDentalCareContractMessageID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.DeleteDentalContractMesssageByID_V8(SeDentalCareContractMessageID);
    }

    /// <summary>
    /// Deletes by SeFKResponseMessageID and returns the data layer's bool as is.
    /// </summary>
    public bool DeletePaymentSpecificationByID_V8(int SeFKResponseMessageID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.DeletePaymentSpecificationByID_V8(SeFKResponseMessageID);
    }

    /// <summary>
    /// Replaces the claim ID of one claim message with newClaimID and reports the data layer's
    /// bool.
    /// </summary>
    public bool UpdateClaimIDBySeClaimMessageID_V8(int SeClaimMessageID, string newClaimID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.UpdateClaimIDBySeClaimMessageID_V8(SeClaimMessageID, newClaimID);
    }

    /// <summary>
    /// Takes a list of IDs and returns a single bool from the data layer for the whole list.
    /// </summary>
    public bool SetPatient100ByJournalID_V8(List<int> ID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.SetPatient100ByJournalID_V8(ID);
    }

    /// <summary>
    /// All correction values, including the short correctionType and the setTreated flag, run
    /// inside the caller's connection and transaction passed by ref.
    /// </summary>
    public void UpdateSeClaimMessageCorrection_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      df.UpdateSeClaimMessageCorrection_V8(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
    }

    /// <summary>
    /// Forwards to UpdateSeDentalcareContractMessage_V8, whose name differs only in casing, inside
    /// the caller's transaction.
    /// </summary>
    public void UpdateSeDentalCareContractMessage_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      df.UpdateSeDentalcareContractMessage_V8(ref sqlConn, ref sqlTransaction, updatedDataSet);
    }

    /// <summary>
    /// resetTreatments is forwarded with the updated DataSet on the caller's connection and
    /// transaction.
    /// </summary>
    public void UpdateSeClaimMessage_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      df.UpdateSeClaimMessage_V8(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
    }

    /// <summary>
    /// Marks the given contract-message IDs through the data layer using the caller's ref
    /// connection and transaction.
    /// </summary>
    public void UpdateSeContractMessageTreated_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      df.UpdateSeContractMessageTreated_V8(ref sqlConn, ref sqlTransaction, idToUpdate);
    }

    /// <summary>
    /// Takes a DataSet instead of an ID list, unlike the contract-message variant above.
    /// </summary>
    public void UpdateSeClaimMessageTreated_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      df.UpdateSeClaimMessageTreated_V8(ref sqlConn, ref sqlTransaction, updatedDataSet);
    }

    /// <summary>
    /// Sets the active flag of one claim message within the caller's transaction.
    /// </summary>
    public void UpdateSeClaimMessageActive_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      df.UpdateSeClaimMessageActive_V8(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
    }

    /// <summary>
    /// Both RecordMessageType values are forwarded in the order start treatment, then high cost.
    /// </summary>
    public void UpdateSeFkPatientActorRecordMessage_V8(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      f.UpdateSeFkPatientActorRecordMessage_V8(patientID, recordMessageStartTreatment, recordMessageHighCost);
    }

    /// <summary>
    /// V7 reversal that still joins the caller's transaction through the ref connection and
    /// transaction, returning the data layer's DataSet.
    /// </summary>
    public DataSet TandenReverseAndSaveClaimRequest_V7(string strUserSSN, int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;

      return df.TandenReverseAndSaveClaimRequest_V7(strUserSSN, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
    }

    /// <summary>
    /// Adds one treatment row for a statistical visit; record_ID ties it to the record created by
    /// CreateStatisticalVisit_V7.
    /// </summary>
    public void CreateStatisticalVisitTreatment_V7(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      f.CreateStatisticalVisitTreatment_V7(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);      
    }

    /// <summary>
    /// The parameter spelled patinetID is the patient ID and is forwarded first; the int result
    /// comes from the data layer.
    /// </summary>
    public int CreateStatisticalVisit_V7(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.CreateStatisticalVisit_V7(patinetID, rid, clinicID, teethCount, untreatedTeethCount, cause);
    }


    /// <summary>
    /// Returns the data layer's count for the patient as is.
    /// </summary>
    public int CountUnsubmittedDentalContractMsg_V7(int patientID)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.CountUnsubmittedDentalContractMsg_V7(patientID);
    }

    /// <summary>
    /// includeTreatments is forwarded with the request Guid to the data-layer lookup.
    /// </summary>
    public DataSet GetClaimMessageByRequestID_V7(Guid requestID, bool includeTreatments)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.GetClaimMessageByRequestID_V7(requestID, includeTreatments);
    }

    /// <summary>
    /// Count lookup keyed on the request Guid; the result is passed back unchanged.
    /// </summary>
    public int CountInvoiceByRequestID_V7(Guid requestID)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.CountInvoiceByRequestID_V7(requestID);
    }

    /// <summary>
    /// Void; the amount and patient actor are forwarded with the request Guid and nothing is
    /// returned.
    /// </summary>
    public void CorrectClaimAmountResult_V7(Guid requestID, int patientActorID, decimal amount)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      f.CorrectClaimAmountResult_V7(requestID, patientActorID, amount);
    }

    /// <summary>
    /// Lists predefined contracts for one business through the data layer.
    /// </summary>
    public DataSet GetSePreDefDentalContractByBusinessID_V7(int businessID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetSePreDefDentalContractByBusinessID_V7(businessID);
    }

    /// <summary>
    /// Runs the V7 contract-response processing for one business and clinic and returns its
    /// DataSet.
    /// </summary>
    public DataSet ProcessDentalCareContractResponses_V7(int businessID, string clinicID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.ProcessDentalCareContractResponses_V7(businessID, clinicID);
    }



    /// <summary>
    /// Shares GetPaymentSpecificationByID_V7 with the request-ID variant below: this one fills the
    /// Guid argument with Guid.Empty and puts messageID in the second argument.
    /// </summary>
    public DataSet GetPaymentSpecificationByMessageID_V7(int messageID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetPaymentSpecificationByID_V7(Guid.Empty, messageID);
    }

    /// <summary>
    /// Calls the same data-layer method with the caller's Guid first and -1 as the message ID.
    /// </summary>
    public DataSet GetPaymentSpecificationByRequestID_V7(Guid requestID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.GetPaymentSpecificationByID_V7(requestID, -1);
    }

    /// <summary>
    /// Returns the V8 ValidateClaimResponse6Type object from the data layer; dsToValidate is ref
    /// and claimMode is forwarded last.
    /// </summary>
    public DataAccess.Dental.TandenV8.ValidateClaimResponse6Type TandenValidateClaimRequest_V8(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.TandenValidateClaimRequest_V8(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
    }

    /// <summary>
    /// The byte array and the X509 certificate are handed down as they are, along with endflag and
    /// the transaction ID, and the V7 ReceiptType result is returned.
    /// </summary>
    public OPUS.DataAccess.Dental.TandenV7.ReceiptType FileSendAttachment_V7(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      return f.FileSendAttachment_V7(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
    }

    /// <summary>
    /// Overload without a request ID; the next overload forwards the extra Guid as well.
    /// </summary>
    public DataSet ProcessClaimResponses_V7(int businessID, string clinicID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.ProcessClaimResponses_V7(businessID, clinicID);
    }

    /// <summary>
    /// Same as the two-argument overload but forwards requestID as a third argument.
    /// </summary>
    public DataSet ProcessClaimResponses_V7(int businessID, string clinicID, Guid requestID)
    {
      DataAccess.Dental.TandenFacade df = new OPUS.DataAccess.Dental.TandenFacade();
      df.LoginInfo = this.LoginInfo;
      return df.ProcessClaimResponses_V7(businessID, clinicID, requestID);
    }

    /// <summary>
    /// Forwards the caller's DataRowView and DataSet with the identity fields; nothing is returned.
    /// </summary>
    public void TandenStatisticalVisitRequest_V7(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
    {
      DataAccess.Dental.TandenFacade f = new OPUS.DataAccess.Dental.TandenFacade();
      f.LoginInfo = this.LoginInfo;
      f.TandenStatisticalVisitRequest_V7(strUserSSN, businessID, organizationNo, clinicID, country, displayedPersonalNo, euCertificate, passportNo, row, dataset);
    }
    }
}
