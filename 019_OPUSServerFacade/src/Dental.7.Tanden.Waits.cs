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
    }
}
