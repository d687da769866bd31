using System;
using System.Collections.Generic;
using System.Data;
using OPUS.Server.Facade;
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS.Main;

namespace OPUS.WebService
{
    /// <summary>
    /// DentalWebService
    /// </summary>
    public partial class DentalWebService : BaseServer
    {

        public void TandenCreateSeTVR2008StartTreatmentRecord_V7(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.TandenCreateSeTVR2008StartTreatmentRecord_V7(employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
        }

        public void TandenCreateSeTVR2008HighCostRecord_V7(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount,  int codeX)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.TandenCreateSeTVR2008HighCostRecord_V7(employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
        }

        public DataSet GetClaimInfoByID_V7(int SeClaimMessageID, int fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimInfoByID_V7(SeClaimMessageID, fkActorID);
        }

        public DateTime GetLastTreatmentDate_V7(int SeClaimMessageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetLastTreatmentDate_V7(SeClaimMessageID);
        }

        /// <summary>
        /// This method has an empty body, so calling it changes neither row nor dataset.
        /// </summary>
        public void TandenStatisticalVisitRequest_V7(DataRowView row, DataSet dataset)
        {
        }

        public DataSet GetStatisticalVisits_V7(string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisits_V7(clinicID);
        }

        public DataSet GetStatisticalVisitsToSubmit_V7(int seStatisticalVisit_ID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisitsToSubmit_V7(seStatisticalVisit_ID);
        }

        /// <summary>
        /// Takes no arguments, so which statistical visits are affected is decided entirely by the
        /// facade.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted_V7()
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.SetSubmittedStatisticalVisitAsDeleted_V7();
        }

        public void DeleteStatisticalVisitTreatmentByRecordID_V7(int recordID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            dental.DeleteStatisticalVisitTreatmentByRecordID_V7(recordID);
        }

        public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V7(int businessID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetTandenCertificate_V7(businessID);
        }
        
        public DataSet GetFK32005ByClaimID_V7(string contractID, int fkActorID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetFK32005ByClaimID_V7(contractID, fkActorID);
        }

        public bool CheckHasBeenPreAssessment_V7(string ids)
        {
            Dental dental = new Dental();

            dental.LoginInfo = LoginInfo;

            return dental.CheckHasBeenPreAssessment_V7(ids);
        }

    }
}
