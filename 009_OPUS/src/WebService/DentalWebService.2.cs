using System;
using System.Collections.Generic;
using System.Data;
using System.Security.Cryptography.X509Certificates;
using System.Transactions;
using System.Web.Services;

using log4net;
using System.Xml.Serialization;
using System.Data.SqlClient;

using OPUS.Data;
using OPUS.Main;
using OPUS.Main.SystemEvent;
using OPUS.Server.Facade;
using OPUS.Data.Main;

namespace OPUS.WebService
{
	public partial class DentalWebService : BaseServer
    {
        #region 2012

        [WebMethod(Description = "See DentalPlugin Helper")]
        public DataSet GetClaimInfoByID_V8(Int32 SeClaimMessageID, int fkActorID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetClaimInfoByID_V8(SeClaimMessageID, fkActorID);
        }

        [WebMethod(Description = "See DentalPlugin Helper")]
        public DateTime GetLastTreatmentDate_V8(Int32 SeClaimMessageID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = this.LoginInfo;

            return dental.GetLastTreatmentDate_V8(SeClaimMessageID);
        }

        #endregion

        #region 2013

        public void TandenStatisticalVisitRequest_V8(DataRowView row, DataSet dataset)
        { 
        
        }

        public DataSet GetStatisticalVisits_V8(String clinicID)
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetStatisticalVisits_V8(clinicID);
        }

        public DataSet GetStatisticalVisitsToSubmit_V8(int seStatisticalVisit_ID)
        {
            // seStatisticalVisit_ID selects which visits are returned for submission.
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetStatisticalVisitsToSubmit_V8(seStatisticalVisit_ID);
        }

        public void SetSubmittedStatisticalVisitAsDeleted_V8()
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            // This takes no arguments, so which rows get marked is decided by the facade and the
            // login it carries.
            dental.SetSubmittedStatisticalVisitAsDeleted_V8();
        }

        public void DeleteStatisticalVisitTreatmentByRecordID_V8(int recordID)
        {
            var dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            // This removes the statistical-visit treatments stored under recordID.
            dental.DeleteStatisticalVisitTreatmentByRecordID_V8(recordID);
        }
        #endregion
    }
}
