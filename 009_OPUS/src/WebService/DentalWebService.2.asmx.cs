using System;
using System.Data;
using System.Web.Services;
using System.Collections.Generic;
using System.Linq;
using OPUS.Global;
using OPUS.DataAccess.Dental;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using OPUS.Main;
using OPUS.Data;
using OPUS.Data.Main;
using System.Data.SqlClient;
using OPUS.DataAccess;
using OPUS.Server.Facade;

namespace OPUS.WebService {
    public partial class DentalWebService : BaseServer {

        #region V5

        [WebMethod(Description = "Gets later versions with the same requestID")]
        public DataSet GetClaimInfoByID_V5(int SeClaimMessageID, int fkActorID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetClaimInfoByID_V5(SeClaimMessageID, fkActorID);
        }

        [WebMethod(Description = "")]
        public DateTime GetLastTreatmentDate_V5(int SeClaimMessageID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetLastTreatmentDate_V5(SeClaimMessageID);
        }

        [WebMethod(Description = "")]
        public void TandenStatisticalVisitRequest_V5(DataRowView row, DataSet dataset) {
        }

        [WebMethod(Description = "Gets a dataset containing all statisticalVisits from a specific clinic")]
        public DataSet GetStatisticalVisits_V5(string clinicID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisits_V5(clinicID);
        }

        [WebMethod(Description = "Gets a dataset containing statisticalVisits and statisticalVisitTreatments to submit")]
        public DataSet GetStatisticalVisitsToSubmit_V5(int seStatisticalVisit_ID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetStatisticalVisitsToSubmit_V5(seStatisticalVisit_ID);
        }

        [WebMethod(Description = "Sets deleted in sevstatisticalVisit where state = KLAR OCH SANDAD")]
        public void SetSubmittedStatisticalVisitAsDeleted_V5() {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.SetSubmittedStatisticalVisitAsDeleted_V5();
        }

        [WebMethod(Description = "")]
        public void DeleteStatisticalVisitTreatmentByRecordID_V5(int recordID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            dental.DeleteStatisticalVisitTreatmentByRecordID_V5(recordID);
        }

        [WebMethod(Description = "Returns the only row in seFK32005 connected to the claim (matching fkClaimID")]
        public DataSet GetFK32005ByClaimID_V5(string contractID, int fkActorID) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.GetFK32005ByClaimID_V5(contractID, fkActorID);
        }

        #endregion V5

        #region V6
        [WebMethod(Description = "Returns true if a successful preassessment has been performed for the selected claims")]
        public bool CheckHasBeenPreAssessment_V5(string ids) {
            Server.Facade.Dental dental = new Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;

            return dental.CheckHasBeenPreAssessment_V5(ids);
        }

        #endregion V6

        #region V6 Tanden

        // Creates sevTVR2008 for start of treatment

        // Creates sevTVR2008 for HighCost

        #endregion V6 Tanden
    }
}
