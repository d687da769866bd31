// Members of Dental moved unchanged out of Dental.7.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	public partial class Dental : Base
    {
        /// <summary>
        /// Registrera inskick tandvårdsersättningsanspråk
        /// </summary>
        /// <param name="businessID"><c>BusinessLicense.ID</c> of the current business.</param>
        /// <param name="organizationNumber">Das Kleniken's organization number.</param>
        /// <param name="dsToValidate">The dentalcare claim that has resulted from the current visit.</param>
        /// <param name="strUserSSN">The UseSSN.</param>
        /// <param name="country">2-character (ISO 3166-1 alpha-2) country code for the patient.</param>
        /// <param name="displayedPersonalNo">The civic registration number or birthdate of the patient.</param>
        /// <param name="euCertificate">EU Health Insurance Card number.</param>
        /// <param name="passportNo">Passport number.</param>
        public ValidateClaimResponse5Type TandenValidateClaimRequest_V7(string strUserSSN, int businessID,
			string organizationNumber, ref DataSet dsToValidate, string country,
			string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // dsToValidate is passed by reference, so the data layer may hand back a different
            // DataSet. Callers must read the claim from their own variable after the call, not
            // from an earlier copy.
            return df.TandenValidateClaimRequest_V7(strUserSSN, businessID, organizationNumber, ref dsToValidate, country,
				displayedPersonalNo, euCertificate, passportNo, claimMode);
		}

        /// <summary>
        /// Registrera förhandsbedömning av inskick tandvårdsersättningsanspråk
        /// </summary>
        /// <param name="businessID"><c>BusinessLicense.ID</c> av den nuvarande affärsenheten.</param>
        /// <param name="organizationNumber">Das Kleniken's organisationsnummer.</param>
        /// <param name="dsToValidate">The dentalcare claim to pre-assess.</param>
        /// <param name="strUserSSN">The UseSSN.</param>
        public Guid TandenPreAssessmentClaimRequest_V7(string strUserSSN, int businessID,
            string organizationNumber, ref DataSet dsToValidate, string country,
            string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
            // dsToValidate is passed by reference and may be replaced. The returned Guid
            // identifies the request, and responses can later be fetched by it through
            // TandenGetMessage_V7.
            return df.TandenPreAssessmentClaimRequest_V7(strUserSSN, businessID, organizationNumber, ref dsToValidate, country,
                displayedPersonalNo, euCertificate, passportNo);
		}

        /// <summary>
        /// Registrera förhandsbedömning av STB/STE
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V7(string strUserSSN, int businessID,
			string organizationNumber, ref DataSet dsToValidate, string country,
            string displayedPersonalNo, string euCertificate, string passportNo, string cause)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// dsToValidate is passed by reference and may be replaced. The int result is whatever
			// the data layer returns for the request.
			return df.TandenPreAssessmentSTBRequest_V7(strUserSSN, businessID, organizationNumber, ref dsToValidate, country,
                displayedPersonalNo, euCertificate, passportNo, cause);
		}

		/// <summary>
		/// Validates and saves claim by dental process
		/// </summary>
		public DataSet TandenValidateAndSaveClaimRequest_V7(string strUserSSN, int businessID,
			string organizationNumber, DataSet dsToValidate, string country, string displayedPersonalNo,
			string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID,
            int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR,
			int userID, Decimal claimAmount, FKClaimMode claimMode, Decimal atbAmount, Boolean preassessment)
		{
			TandenFacade df = new TandenFacade();
			df.LoginInfo = this.LoginInfo;
			// Unlike TandenValidateClaimRequest_V7, the claim is passed by value here, so any
			// replacement made by the data layer is not seen by the caller. Use the returned
			// DataSet.
			return df.TandenValidateAndSaveClaimRequest_V7(strUserSSN, businessID, organizationNumber, dsToValidate,
				country, displayedPersonalNo, euCertificate, passportNo, employeeLicenseID, businessLicenseID,
				customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, claimMode, atbAmount, preassessment);
		}
    }
}
