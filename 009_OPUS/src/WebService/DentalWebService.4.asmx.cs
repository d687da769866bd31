using System;
using System.Data;

using System.Collections.Generic;

using System.Web;
using System.Web.Services;

using OPUS.Server.Facade;
using OPUS.DataAccess.Dental;
using OPUS.Global;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        public int GetToothCountLowerJaw(int PID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetToothCountLowerJaw(PID);
        }
        public string GetDryMouthHD(int PID, DateTime dateTo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetDryMouthHD(PID, dateTo);

        }
        public int GetPatientPermanentContact(int PID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetPatientPermanentContact(PID);
        }
        public bool IsReferralFromHealthCenter(Int32 patientId, DateTime fromDate, DateTime toDate)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.IsReferralFromHealthCenter(patientId, fromDate, toDate);
        }
        public int GetFluorineCoatedCount(Int32 patientId, DateTime fromDate, DateTime toDate)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetFluorineCoatedCount(patientId, fromDate, toDate);
        }
        public DataTable GetPatientExaminationDate(Int32 patientId, DateTime dateFrom, DateTime dateTo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetPatientExaminationDate(patientId, dateFrom, dateTo);
        }
        public DataTable GtalsaNixDate(Int32 patientId, Int32 code, DateTime dateFrom, DateTime dateTo, string extraSQL)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GtalsaNixDate(patientId, code, dateFrom, dateTo, extraSQL);
        }
        public Int32 CountJournalRowsCode4900To5000(Int32 patientId, DateTime dateFrom, DateTime dateTo, string extraSQL)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.CountJournalRowsCode4900To5000(patientId, dateFrom, dateTo, extraSQL);
        }
        public DataTable GetExaminationDate(Int32 patientId, DateTime dateFrom, DateTime dateTo, string extraSQL, bool isLibretto, bool isSweden)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetExaminationDate(patientId, dateFrom, dateTo, extraSQL, isLibretto, isSweden);
        }
        public DataTable GetPatientRecords(Int32 patientId, DateTime dateTo, string extraSQL)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetPatientRecords(patientId, dateTo, extraSQL);
        }
        public Int32 GetNoOfUSFromDate(Int32 patientId, DateTime dateFrom)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetNoOfUSFromDate(patientId, dateFrom);
        }
        public DataSet CheckRegisteredRecord(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.CheckRegisteredRecord(patientID);
        }
        public DataSet CheckRegisteredPeriodontal(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.CheckRegisteredPeriodontal(patientID);
        }
        public DataSet CheckRegisteredReferral(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.CheckRegisteredReferral(patientID);
        }
        public DataRow GetEndoDataByID(int ID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetEndoDataByID(ID);
        }
        public DataTable GetEndoTable(string inClause)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetEndoTable(inClause);
        }
        public DataSet GetHasTreatmentDoneByPatientID(Int32 patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetHasTreatmentDoneByPatientID(patientID);
        }
        public DataSet DeleteJournalData(DataSet ds)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.DeleteJournalData(ds);
        }
        public DataSet GetLastExamXrayByPatientID(Int32 patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetLastExamXrayByPatientID(patientID);
        }
        public DataSet GetPatientRecordsForLibrettoExport(List<int> patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetPatientRecordsForLibrettoExport(patientID);
        }
        
        public int SpecialFunctionGetTVRNo(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.SpecialFunctionGetTVRNo(businessID);
        }

        public bool SpecialFunctionChangeTVRNo(int businessID, int newTVRNO)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.SpecialFunctionChangeTVRNo(businessID, newTVRNO);
        }
        public int SpecialFunctionMovePlannedRows(int oldBusinessActorId, int oldEmployeeActorId, int newBusinessActorId, int newEmployeeActorId)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.SpecialFunctionMovePlannedRows(oldBusinessActorId, oldEmployeeActorId, newBusinessActorId, newEmployeeActorId);
        }
        public void UpdateJournalInsuranceList(int journalID, Guid insuranceListGUID, decimal hon, decimal fkHon, decimal fkhon2)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.UpdateJournalInsuranceList(journalID, insuranceListGUID, hon, fkHon, fkhon2);
        } 
        public DataSet GetCertificateByBusinessActorID(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetCertificateByBusinessActorID(businessID);
        }

        public DataSet GetCertificateByCertificateGUID(Guid certificateGUID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetCertificateByCertificateGUID(certificateGUID);
        }

        public DataSet UpdateCertificate(DataSet updatedDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.UpdateCertificate(updatedDataSet);
        }

        public void UpdateSeFkPatientActorRecordMessage(Int32 patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            d.UpdateSeFkPatientActorRecordMessage(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        public void UpdateSeClaimMessageActive(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            d.UpdateSeClaimMessageActive(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        public void UpdateSeClaimMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.UpdateSeClaimMessageTreated(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }
        public void UpdateSeContractMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.UpdateSeContractMessageTreated(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        public void updateSeClaimMessage(DataSet updatedDataSet, bool resetTreatments)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.UpdateSeClaimMessage(updatedDataSet, resetTreatments);
        }

        public bool DeletePaymentSpecificationByID(int SeFkResponseMessageID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.DeletePaymentSpecificationByID(SeFkResponseMessageID);
        }

        public bool DeleteDentalContractMesssageByID(int SeDentalCareContractMessageID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.DeleteDentalContractMesssageByID(SeDentalCareContractMessageID);
        }

        public bool SetPatient100ByJournalID(List<int> ID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.SetPatient100ByJournalID(ID);
        }

        public bool UpdateClaimIDBySeClaimMessageID(int SeClaimMessageID, string newClaimID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.UpdateClaimIDBySeClaimMessageID(SeClaimMessageID, newClaimID);
        }

        public bool SetSeClaimMessageCorrection3(int SeClaimMessageID, string newClaimID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.SetSeClaimMessageCorrection3(SeClaimMessageID, newClaimID);
        }

        public void SaveHandledFKResponseMessages(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.SaveHandledFKResponseMessages(ref sqlConn, ref sqlTransaction, requestID);
        }

        public void SetDentalCareContractTreated(DateTime toDate, string ClinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.SetDentalCareContractTreated(toDate, ClinicID);
        }

        public bool TandenGetCertificateInfo(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenGetCertificateInfo(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }

        public int TandenGetCertificateRemainingDays(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetCertificateRemainingDays(businessID);
        }

        public DataSet TandenGetCertificateList()
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetCertificateList();
        }

        public virtual DataSet TandenCheckPatients(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenCheckPatients(personalIdentityNumber, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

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
            return d.TandenRegisterPatient(businessID, personalIdentityNumber, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }
        public ValidateClaimResponseType TandenValidateClaimRequest(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateClaimRequest(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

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
            Int32 clinicID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            return d.TandenSubmitDentalCareContract(contractRow, diagnosisList, personalIdentityNumber, clinicID);
        }

        public Guid TandenUpdateSubscription(int businessID, string organizationNumber, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenUpdateSubscription(personalIdentityNumber, businessID, organizationNumber, ref ds, country, displayedPersonalNo, euCertificate, passportNo, clinicID);
        }

        public DataSet TandenSaveDentalCareContract(DataSet dsToSave)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenSaveDentalCareContract(dsToSave);
        }

        public void TandenCreateSeTVR2008StartTreatmentRecord(Int32 employeeLicenseID,
                                                                       Int32 businessLicenseID,
                                                                       Int32 customerID,
                                                                       Int32 userID,
                                                                       DateTime dtmStartTreatmentDate,
                                                                       string recordText,
                                                                       Int32 codeX)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.TandenCreateSeTVR2008StartTreatmentRecord(employeeLicenseID,
                                                                       businessLicenseID,
                                                                       customerID,
                                                                       userID,
                                                                       dtmStartTreatmentDate,
                                                                       recordText,
                                                                       codeX);

        }
        public DataSet TandenSaveClaimRequest(DataSet dsToValidate, ValidateClaimResponseType claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenSaveClaimRequest(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
        }

        public DataSet TandenSaveClaimRequest(DataSet dsToValidate, ValidateClaimResponseType claimResponseType)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenSaveClaimRequest(dsToValidate, claimResponseType);
        }

        public DataSet TandenValidateAndSaveClaimRequest(int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateAndSaveClaimRequest(personalIdentityNumber, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        public DataSet TandenSubmitAndSaveClaimRequest(int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenSubmitAndSaveClaimRequest(personalIdentityNumber, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        public DataSet TandenReverseAndSaveClaimRequest(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenReverseAndSaveClaimRequest(personalIdentityNumber, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }

        public Guid TandenTestRoundTrip(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenTestRoundTrip(personalIdentityNumber, businessID, organizationNo, clinicID, dentistID);
        }

        public Guid TandenTestConnectivity(int businessID, string organizationNo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenTestConnectivity(personalIdentityNumber, businessID, organizationNo);
        }

        public int TandenGetMessage(int businessID, string organizationNo, string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenGetMessage(personalIdentityNumber, businessID, organizationNo, clinicID);
        }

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

        public bool ResetSeClaimMessageTreated(int seFKResponseID, int faktID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.ResetSeClaimMessageTreated(seFKResponseID, faktID);
        }

        public DataSet UpdateSePreDefDentalContract(DataSet updatedDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.UpdateSePreDefDentalContract(updatedDataSet);
        }

        public DataSet GetSeFKResponseMessageByID(int messageID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKResponseMessageByID(messageID);
        }

        public DataSet GetSeFKPatientByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKPatientByActorID(actorID);
        }
        public DataSet GetExtendedSeFKInfoByActorID(int actorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetExtendedSeFKInfoByActorID(actorID);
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

        public DataSet GetSeFKPatientByActors(DataSet ds, string PatientTableName, string patientPK)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSeFKPatientByActors(ds, PatientTableName, patientPK);
        }

        public DataSet GetClaimMessageByClinicID(string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetClaimMessageByClinicID(clinicID);
        }
        public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetClaimMessageInfoByClinicID(clinicID, fkActorID);
        }

        public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.GetSubscriptionInfoByClinicID(clinicID, fkActorID);
        }        
    }
}
