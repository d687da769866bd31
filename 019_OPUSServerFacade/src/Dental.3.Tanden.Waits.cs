// Members of Dental moved unchanged out of Dental.3.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {

        /// <summary>
        /// currentRow is forwarded as given. Which row it selects in dsToValidate is up to the data
        /// layer.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, int currentRow, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenSubmitAndSaveClaimRequest_V4(strUserSSN, businessID, organizationNumber, currentRow, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// Validation and saving happen in one data-layer call. Unlike
        /// TandenValidateClaimRequest_V4, dsToValidate is passed by value here.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, OPUS.Main.FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenValidateAndSaveClaimRequest_V4(strUserSSN, businessID, organizationNumber, dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
        }

        /// <summary>
        /// dsToValidate is passed by ref and can be replaced. The int result comes from the data
        /// layer unchanged.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V4(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenPreAssessmentSTBRequest_V4(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
        }

        /// <summary>
        /// Returns a Guid from the data layer. The caller keeps it to fetch the matching response
        /// later through TandenGetMessage_V4 with a requestID.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V4(string strUserSSN,int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenPreAssessmentClaimRequest_V4(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
        }

        /// <summary>
        /// This overload passes none of the license, customer, record text or amount arguments.
        /// Those are left to whatever the data-layer overload does without them.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.SaveClaimRequest_V4(dsToValidate, claimResponseType);
        }

        /// <summary>
        /// stbAmount defaults to 0m, so callers that omit it save no STB amount. The short overload
        /// below forwards only the DataSet and the response.
        /// </summary>
        public DataSet TandenSaveClaimRequest_V4(DataSet dsToValidate, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0m)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.SaveClaimRequest_V4(dsToValidate, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, stbAmount);
        }

        /// <summary>
        /// dsToValidate is passed by ref, so the caller's variable can point to a different DataSet
        /// after validation.
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type TandenValidateClaimRequest_V4(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo, OPUS.Main.FKClaimMode claimMode)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;
            return tandenFacade.TandenValidateClaimRequest_V4(strUserSSN, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
        }
    }
}
