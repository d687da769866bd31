// Members of DentalWebService moved unchanged out of WebService/DentalWebService.asmx.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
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
        [System.Web.Services.WebMethod]
        public DataAccess.Dental.TandenV4.ValidateClaimResponse4Type TandenValidateClaimRequest_V4(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, Main.FKClaimMode claimMode)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenValidateClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }

        [System.Web.Services.WebMethod]
        public Guid TandenPreAssessmentClaimRequest_V4(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenPreAssessmentClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
            
        }

        [System.Web.Services.WebMethod]
        public int TandenPreAssessmentSTBRequest_V4(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenPreAssessmentSTBRequest_V4(personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, 
            DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType,
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            int customerTVRID,           
            string recordTextPatient,
            string recordTextTVR,
            int userID,
            decimal claimAmount,
            decimal atbAmount,
            bool preassessment,
            decimal stbAmount = 0)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

          return service.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            return service.TandenSaveClaimRequest_V4(dsToValidate, claimResponseType);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenValidateAndSaveClaimRequest_V4(int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, Main.FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenValidateAndSaveClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        [System.Web.Services.WebMethod]
        public DataSet TandenSubmitAndSaveClaimRequest_V4(int businessID, string organizationNumber,
          int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate,
          string passportNo)
        {
            OServer.Dental service = new OServer.Dental();
            service.LoginInfo = this.LoginInfo;

            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return service.TandenSubmitAndSaveClaimRequest_V4(personalIdentityNumber, businessID, organizationNumber, currentRow, dsToValidate,
                country, displayedPersonalNo, euCertificate, passportNo);

        }
    }
}
