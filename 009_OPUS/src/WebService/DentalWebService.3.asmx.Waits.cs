// Members of DentalWebService moved unchanged out of WebService/DentalWebService.3.asmx.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.IO;
using System.Data;
using System.Web;
using System.Web.Services;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.IO.Compression;
using System.ServiceModel;
using System.Windows.Forms;
using System.ServiceModel.Description;
using System.Xml.Serialization;
using System.Security.Cryptography.X509Certificates;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Server;
using OPUS.Server.Facade;

namespace OPUS.WebService
{
	public partial class DentalWebService: BaseServer
    {
        /// <summary>
        /// The Guid returned is the facade's request ID for this pre-assessment. The DataSet is
        /// passed by ref as in validation.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V7(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

                return facade.TandenPreAssessmentClaimRequest_V7(_personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
            }
        }

		/// <summary>
		/// This adds cause to the pre-assessment arguments and returns an int instead of a Guid.
		/// </summary>
		public int TandenPreAssessmentSTBRequest_V7(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, 
			string euCertificate, string passportNo, string cause)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenPreAssessmentSTBRequest_V7(_personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
			}
		}
    }
}
