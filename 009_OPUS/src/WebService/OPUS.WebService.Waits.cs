// Members of DentalWebService moved unchanged out of WebService/OPUS.WebService.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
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
using OPUS.DataAccess.Dental.TandenV5;

namespace OPUS.WebService
{
	public partial class DentalWebService : OPUS.WebService.BaseServer
    {

        /// <summary>
        /// The column names tell the facade where each value sits in the given table. The identity
        /// number of the active user is added in front of them.
        /// </summary>
        [WebMethodAttribute()]
        public virtual DataSet TandenCheckPatients_V5(int businessID, string orgNo, DataSet ds, string tableName,
                                        string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenCheckPatients_V5(employeeLicenseIDString, businessID, orgNo, ds, tableName,
                                        columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);

        }

        /// <summary>
        /// override24 is forwarded unchanged together with the identifying fields, which are the
        /// country, the displayed number, the EU certificate and the passport number.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenCheckPatient_V5(int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCertificate, string passportNo, bool override24)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenCheckPatient_V5(employeeLicenseIDString, businessID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);

        }

        /// <summary>
        /// The identity number of the active user is sent alongside the numeric employeeLicenseID
        /// supplied by the caller. Both reach the facade.
        /// </summary>
        [WebMethodAttribute()]
        public DataSet TandenValidateAndSaveClaimRequest_V5(int businessID, string organizationNumber, DataSet dsToValidate, String country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, Decimal claimAmount, FKClaimMode claimMode, Decimal atbAmount, bool preassessment)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateAndSaveClaimRequest_V5(employeeLicenseIDString, businessID, organizationNumber,
                                                          dsToValidate, country, displayedPersonalNo, euCertificate, passportNo,
                                                          employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        [WebMethodAttribute()]
        public virtual void TandenCheckPatients_V5(List<int> actors, bool alwaysCheck)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            // The organisation number and business ID come from the active business, not from the
            // caller. The cast throws InvalidCastException if the active business is not a
            // MainActor, and it does so before the facade is reached.
            String organizationNo = ((Data.Main.MainActor)OpusGlobal.Instance().ActiveBusiness).OrgNo;
            int businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            // The argument order differs from the DataSet overload: the actor list and business ID
            // come before the identity number, and alwaysCheck is passed through unchanged.
            d.TandenCheckPatients_V5(actors, businessID, employeeLicenseIDString, organizationNo, alwaysCheck);

        }

        /// <summary>
        /// dsToValidate is passed by ref, so any DataSet the facade assigns replaces the caller's
        /// copy.
        /// </summary>
        [WebMethodAttribute()]
        public ValidateClaimResponse4Type TandenValidateClaimRequest_V5(int businessID, string organizationNumber, ref DataSet dsToValidate, String country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            Server.Facade.Dental d = new Server.Facade.Dental();
            d.LoginInfo = this.LoginInfo;
            String employeeLicenseIDString = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return d.TandenValidateClaimRequest_V5(employeeLicenseIDString, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }
    }
}
