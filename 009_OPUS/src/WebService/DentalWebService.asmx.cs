using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Runtime.Serialization.Formatters.Soap;
using System.Runtime.Serialization.Formatters;

using OpusGlobal = OPUS.Global.OpusGlobal;

using Main = OPUS.Main;
using OBL = OPUS.BusinessLogic;
using OServer = OPUS.Server.Facade;

using DAL = OPUS.DataAccess;

using OData = OPUS.Data;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        #region V4

        #region Void

        #endregion

        #region DataSet

        [System.Web.Services.WebMethod]
        public virtual DataSet TandenCheckPatients_V4(int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenCheckPatients_V4(personalIdentityNumber, businessID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenCheckPatient_V4(int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenCheckPatient_V4(personalIdentityNumber, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenRegisterPatient_V4(int businessID, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertficate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenRegisterPatient_V4(businessID, personalIdentityNumber, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
        }

        [System.Web.Services.WebMethod]
        public Guid TandenSubmitDentalCareContract_V4(DataRow contractRow, List<string> diagnosisList, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            int businessLicenseID = ((OData.Main.Actor)OpusGlobal.Instance().ActiveBusiness).ActorID;

            return service.TandenSubmitDentalCareContract_V4(contractRow, diagnosisList, personalIdentityNumber, businessLicenseID, country, displayedPersonalNo, euCertificate, passportNo);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenSaveDentalCareContract_V4(DataSet dsToSave)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenSaveDentalCareContract_V4(dsToSave);
        }

        [System.Web.Services.WebMethod]
        public Guid TandenTestConnectivity_V4(int businessID, string organizationNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenTestConnectivity_V4(personalIdentityNumber, businessID, organizationNo);
        }

        [System.Web.Services.WebMethod]
        public Int32 TandenGetMessage_V4(int businessID, string organizationNo, string clinicID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenGetMessage_V4(personalIdentityNumber, businessID, organizationNo, clinicID);
        }

        [System.Web.Services.WebMethod]
        public Int32 TandenGetMessage_V4(int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenGetMessage_V4(personalIdentityNumber, businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// Fetches message from Tandvårdsregistret (Tandvdatafang v4)
        /// </summary>
        /// <param name="saveToDB">If true, message is saved to db. The result type fetched from db.</param>
        [System.Web.Services.WebMethod]
        public Main.FKResponseResultType TandenGetMessage_V4(int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenGetMessage_V4(personalIdentityNumber, businessID, organizationNo, clinicID, requestID, saveToDB);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenGetPreAssessmentClaimResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetPreAssessmentClaimResponse_V4(businessID);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenGetPreAssessmentSTBResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetPreAssessmentSTBResponse_V4(businessID);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenGetTestRoundTripResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetTestRoundTripResponse_V4(businessID);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenGetErrorResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetErrorResponse_V4(businessID);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenGetSubscriptionDentalcareResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetSubscriptionDentalcareResponse_V4(businessID);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenGetPaymentSpecificationResponse_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenGetPaymentSpecificationResponse_V4(businessID);
        }

        [System.Web.Services.WebMethod]
        public bool ResetSeClaimMessageTreated_V4(int seFKResponseID, int faktID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.ResetSeClaimMessageTreated_V4(seFKResponseID, faktID);
        }

        [System.Web.Services.WebMethod]
        public DataSet UpdateSePreDefDentalContract_V4(DataSet updatedDataSet)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.UpdateSePreDefDentalContract_V4(updatedDataSet);
        }

        [System.Web.Services.WebMethod]
        public DataSet GetPaymentSpecificationByRequestID_V4(Guid requestID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetPaymentSpecificationByRequestID_V4(requestID);
        }

        [System.Web.Services.WebMethod]
        public DataSet GetPaymentSpecificationByMessageID_V4(int messageID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetPaymentSpecificationByMessageID_V4(messageID);
        }

        #endregion
        #region DataSet

        [System.Web.Services.WebMethod]
        public DataSet GetSePreDefDentalContractByBusinessID_V4(int businessID)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.GetSePreDefDentalContractByBusinessID_V4(businessID);
        }
        #endregion V4
        #endregion
    }
}
