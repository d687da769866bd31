// Members of DentalWebService moved unchanged out of WebService/DentalWebService.4.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Collections.Generic;
using OPUS.Server.Facade;
using System.Data.SqlClient;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using System.Transactions;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        /// <summary>
        /// A test call only. The returned Guid can be used to fetch the test round-trip response.
        /// </summary>
        public System.Guid TandenTestRoundTrip_V3(int businessID, string organizationNo, string clinicID, string dentistID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestRoundTrip_V3(personalIdentityNumber, businessID, organizationNo, clinicID, dentistID);
        }

        public System.Guid TandenTestConnectivity_V3(int businessID, string organizationNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestConnectivity_V3(personalIdentityNumber, businessID, organizationNo);
        }
    }
}
