/*
 * Passes dental journal, examination, certificate and claim-message requests from the web service
 * to a Dental facade object. Every method follows the same order: construct a new Dental, copy
 * this service's LoginInfo onto it, then call the facade method of the same name
 * (updateSeClaimMessage calls UpdateSeClaimMessage) with the arguments unchanged. Whatever the
 * facade returns is handed straight back. The facade instance lives only for one call, so nothing
 * is shared between requests through it except the LoginInfo value copied in each time.
 */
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
        /// <summary>
        /// The facade's tooth count comes back as is; this layer keeps no cache, so repeated calls
        /// for the same PID reach the facade each time.
        /// </summary>
        public int GetToothCountLowerJaw(int PID)
        {
            // A fresh facade per call means no state from an earlier request can leak into this
            // one through the Dental object.
            Dental d = new Dental();
            // LoginInfo is assigned before the facade call so that call runs with this service's
            // current login rather than whatever the new instance started with.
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
        /// <summary>
        /// Both dates go through unchanged; whether the range bounds count as inclusive is settled
        /// inside the facade, not here.
        /// </summary>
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
        /// <summary>
        /// All five arguments, including the extraSQL text, reach the facade verbatim; this layer
        /// neither inspects nor alters them.
        /// </summary>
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
        /// <summary>
        /// The two bool parameters are positional and of the same type, so swapping isLibretto and
        /// isSweden at a call site still compiles; callers must keep that order.
        /// </summary>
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
        /// <summary>
        /// This method and the two below share one shape and differ only in which facade check they
        /// call; each returns the facade's DataSet for the patient.
        /// </summary>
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
        /// <summary>
        /// The inClause string is handed on as given; its format is whatever the facade's
        /// GetEndoTable expects.
        /// </summary>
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
        /// <summary>
        /// The caller's DataSet goes to the facade, and the DataSet the facade returns is what this
        /// method passes back.
        /// </summary>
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
        /// <summary>
        /// The list reference is forwarded, so the facade works on the caller's own List&lt;int&gt;
        /// object.
        /// </summary>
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

        /// <summary>
        /// The facade's bool result is returned without interpretation; a false is not turned into
        /// an exception here.
        /// </summary>
        public bool SpecialFunctionChangeTVRNo(int businessID, int newTVRNO)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.SpecialFunctionChangeTVRNo(businessID, newTVRNO);
        }
        /// <summary>
        /// All four ids are ints passed by position, old business and employee first, then the new
        /// pair; mixing the order compiles without error. The facade's int result is returned
        /// unchanged.
        /// </summary>
        public int SpecialFunctionMovePlannedRows(int oldBusinessActorId, int oldEmployeeActorId, int newBusinessActorId, int newEmployeeActorId)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.SpecialFunctionMovePlannedRows(oldBusinessActorId, oldEmployeeActorId, newBusinessActorId, newEmployeeActorId);
        }
        /// <summary>
        /// The three decimal amounts are forwarded in the order hon, fkHon, fkhon2; nothing is
        /// returned, so any failure can only surface as an exception from the facade.
        /// </summary>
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

        /// <summary>
        /// Both RecordMessageType values go to the facade in the order start-treatment, then
        /// high-cost.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage(Int32 patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            d.UpdateSeFkPatientActorRecordMessage(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The connection and transaction are passed by ref, so if the facade reassigns either, the
        /// caller's variables see the new object. This method neither opens, commits nor disposes
        /// them.
        /// </summary>
        public void UpdateSeClaimMessageActive(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            d.UpdateSeClaimMessageActive(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Same ref passing as above, with a DataSet of changes applied inside the caller's
        /// transaction.
        /// </summary>
        public void UpdateSeClaimMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.UpdateSeClaimMessageTreated(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }
        /// <summary>
        /// Only the ids in idToUpdate are sent, inside the connection and transaction the caller
        /// supplies by ref.
        /// </summary>
        public void UpdateSeContractMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.UpdateSeContractMessageTreated(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// The lowercase public name forwards to the facade's UpdateSeClaimMessage; resetTreatments
        /// is passed through as given.
        /// </summary>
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

        /// <summary>
        /// The request ids are handed to the facade inside the caller's connection and transaction,
        /// both passed by ref.
        /// </summary>
        public void SaveHandledFKResponseMessages(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.SaveHandledFKResponseMessages(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// ClinicID and toDate reach the facade unchanged; nothing is returned to confirm how many
        /// contracts were affected.
        /// </summary>
        public void SetDentalCareContractTreated(DateTime toDate, string ClinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            d.SetDentalCareContractTreated(toDate, ClinicID);
        }

        /// <summary>
        /// certExpireDate and certificateInfo are ref parameters, so any values the facade writes
        /// to them are visible to the caller after return, alongside the bool result.
        /// </summary>
        public bool TandenGetCertificateInfo(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenGetCertificateInfo(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }

        /// <summary>
        /// The remaining-days count is the facade's int for this business id, returned unchanged.
        /// </summary>
        public int TandenGetCertificateRemainingDays(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetCertificateRemainingDays(businessID);
        }

        /// <summary>
        /// Takes no arguments; the facade call has only the LoginInfo set just before it as
        /// context.
        /// </summary>
        public DataSet TandenGetCertificateList()
        {
            Dental d = new Dental();
            d.LoginInfo = LoginInfo;
            return d.TandenGetCertificateList();
        }








        /// <summary>
        /// The seven arguments are forwarded in the same order they are declared; several are Int32
        /// ids of the same type, so their order at call sites must match this list.
        /// </summary>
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















    }
}
