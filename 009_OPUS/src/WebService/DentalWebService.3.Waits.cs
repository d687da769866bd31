// Members of DentalWebService moved unchanged out of WebService/DentalWebService.3.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.Server.Facade;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetSubmitClaimResponse_V2(businessID);
        }

        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessClaimResponses_V2(businessID, clinicID);
        }

        /// <summary>
        /// This is the same processing as the overload above, limited to the response to a single
        /// request ID, such as one returned by a submit call.
        /// </summary>
        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID, Guid requestID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessClaimResponses_V2(businessID, clinicID, requestID);
        }

        public DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessDentalCareContractResponses_V2(businessID, clinicID);
        }
    }
}
