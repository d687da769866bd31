// Members of Dental moved unchanged out of Dental.3.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {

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
    }
}
