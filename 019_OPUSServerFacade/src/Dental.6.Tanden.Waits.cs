// Members of Dental moved unchanged out of Dental.6.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using Rallavik.BusinessLogic;
using OPUS.Main;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV6;
using System.Xml.Xsl;
using System.Xml.XPath;
using System.Web.Services.Protocols;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.Server.Facade
{
	public partial class Dental : Base
    {
		/// <summary>
		/// This returns an Int32 rather than a request Guid like the pre-assessment claim call, so
		/// the two results cannot be used in place of each other.
		/// </summary>
		public Int32 TandenPreAssessmentSTBRequest_V6(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate,
		                                              string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenPreAssessmentSTBRequest_V6(strUserSSN, businessID, organizationNumber, ref dsToValidate,
			                                                     country, displayedPersonalNo, euCertificate, passportNo, cause);
		}

		/// <summary>
		/// dsToValidate is by ref here too, so the caller's reference may change after the call.
		/// </summary>
		public Guid TandenPreAssessmentClaimRequest_V6(string strUserSSN, int businessID, string organizationNumber, ref DataSet dsToValidate,
		                                               string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.TandenPreAssessmentClaimRequest_V6(strUserSSN, businessID, organizationNumber, ref dsToValidate,
			                                                       country, displayedPersonalNo, euCertificate, passportNo);
		}
    }
}
