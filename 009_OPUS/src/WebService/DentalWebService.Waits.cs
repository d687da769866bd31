// Members of DentalWebService moved unchanged out of WebService/DentalWebService.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.Server.Facade;
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV7;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        /// <summary>
        /// Validation and save happen in one facade call; the person identity number of the active
        /// user is added in front of the caller's arguments.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V7(int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;

            string personIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

            return dental.TandenValidateAndSaveClaimRequest_V7(personIdentityNumber, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

    }
}
