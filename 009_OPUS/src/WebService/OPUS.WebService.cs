using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using OPUS.Server;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.DataAccess;
using OPUS.Global;
using System.Xml.Schema;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using OPUS.Server.Facade;
using Base = OPUS.Server.Facade.Base;

namespace OPUS.WebService
{
	public partial class DentalWebService : OPUS.WebService.BaseServer
	{

        #region V4

        /// <summary>
        /// The attachment bytes, the end flag and the certificate are handed to the facade as they
        /// are. Nothing is checked or converted here.
        /// </summary>
        [WebMethodAttribute()]
        public DataAccess.Dental.TandenV4.ReceiptType FileSendAttachment_V4(int businessID, string clinicId, string orgNumber, string userId, string filename,
                                                                            string contentType, Byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
        {

            // Each call builds its own facade, so no state is shared between requests.
            Server.Facade.Dental d = new Server.Facade.Dental();
            // The caller's login is copied onto the facade before use, so the facade works under
            // that login.
            d.LoginInfo = this.LoginInfo;
            return d.FileSendAttachment_V4(businessID, clinicId, orgNumber, userId, filename,
                                                                            contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
        }

        [WebMethodAttribute()]
        public System.Data.DataSet GetClaimInfoByID_V4(int SeClaimMessageID, int fkActorID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetClaimInfoByID_V4(SeClaimMessageID, fkActorID);
        }

        [WebMethodAttribute()]
        public DateTime GetLastTreatmentDate_V4(int SeClaimMessageID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetLastTreatmentDate_V4(SeClaimMessageID);
        }

        [WebMethodAttribute()]
        public void CorrectClaimAmountResult_V4(Guid requestID, int patientActorID, decimal amount)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.CorrectClaimAmountResult_V4(requestID, patientActorID, amount);
        }

        [WebMethodAttribute()]
        public int CountInvoiceByRequestID_V4(Guid requestID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CountInvoiceByRequestID_V4(requestID);
        }

        [WebMethodAttribute()]
        public System.Data.DataSet GetClaimMessageByRequestID_V4(System.Guid requestID, bool includeTreatments)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetClaimMessageByRequestID_V4(requestID, includeTreatments);
        }

        [WebMethodAttribute()]
        public int CountUnsubmittedDentalContractMsg_V4(int PatientID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CountUnsubmittedDentalContractMsg_V4(PatientID);
        }

        [WebMethodAttribute()]
        public void TandenStatisticalVisitRequest_V4(System.Data.DataRowView row, System.Data.DataSet dataset)
        {
        }

        [WebMethodAttribute()]
        public System.Data.DataSet GetStatisticalVisits_V4(string clinicID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetStatisticalVisits_V4(clinicID);
        }

        [WebMethodAttribute()]
        public System.Data.DataSet GetStatisticalVisitsToSubmit_V4(int seStatisticalVisit_ID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetStatisticalVisitsToSubmit_V4(seStatisticalVisit_ID);
        }

        [WebMethodAttribute()]
        public void SetSubmittedStatisticalVisitAsDeleted_V4()
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.SetSubmittedStatisticalVisitAsDeleted_V4();
        }

        [WebMethodAttribute()]
        public void DeleteStatisticalVisitTreatmentByRecordID_V4(int recordID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            d.DeleteStatisticalVisitTreatmentByRecordID_V4(recordID);
        }

        /// <summary>
        /// Returns the certificate the facade holds for the business.
        /// </summary>
        [WebMethodAttribute()]
        public X509Certificate2 GetTandenCertificate_V4(int businessID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetTandenCertificate_V4(businessID);
        }

        [WebMethodAttribute()]
        public DataSet GetFK32005ByClaimID_V4(string contractID, int fkActorID)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetFK32005ByClaimID_V4(contractID, fkActorID);
        }

        /// <summary>
        /// The id string is forwarded as it is; any parsing is left to the facade.
        /// </summary>
        [WebMethodAttribute()]
        public bool CheckHasBeenPreAssessment_V4(string ids)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CheckHasBeenPreAssessment_V4(ids);
        }

        #endregion

        #region V5

        #endregion

    }
}
