// Moved unchanged out of DentalWebService.4.cs: members that wait for the FK Tanden V5-V8 schema types
// (OPUS.DataAccess.Dental.TandenV5..V8, not yet in 022) or for 019 Dental facade members still left out (Dental.N.Tanden.Waits.cs).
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
        public System.Data.DataSet ProcessClaimResponses_V3(int businessID, string clinicID, System.Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessClaimResponses_V3(businessID, clinicID, requestID);
        }

        /// <summary>
        /// Without a requestID, all pending claim responses for the clinic are processed. The
        /// overload below limits processing to one request.
        /// </summary>
        public System.Data.DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessClaimResponses_V3(businessID, clinicID);
        }

        public System.Data.DataSet TandenGetTestRoundTripResponse_V3(int businessID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            return dental.TandenGetTestRoundTripResponse_V3(businessID);
        }

        public int TandenGetMessage_V3(int businessID, string organizationNo, string clinicID, System.Guid requestID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenGetMessage_V3(personalIdentityNumber, businessID, organizationNo, clinicID, requestID);
        }

        /// <summary>
        /// Overloads of TandenGetMessage_V3: without a requestID, with one, and with saveToDB. The
        /// last one returns a result type instead of an int.
        /// </summary>
        public int TandenGetMessage_V3(int businessID, string organizationNo, string clinicID)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;
            return dental.TandenGetMessage_V3(personalIdentityNumber, businessID, organizationNo, clinicID);
        }

        public System.Guid TandenTestConnectivity_V3(int businessID, string organizationNo)
        {
            OPUS.Server.Facade.Dental dental = new OPUS.Server.Facade.Dental();
            dental.LoginInfo = LoginInfo;
            string personalIdentityNumber = OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber;

            return dental.TandenTestConnectivity_V3(personalIdentityNumber, businessID, organizationNo);
        }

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
    }
}
