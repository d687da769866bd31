// Members of DentalWebService moved unchanged out of WebService/DentalWebService.6.Tanden.cs: they pass FK Tanden types or call 019 Dental members that still wait (see the project file).
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.Data.Dental;
using OPUS.Server.Facade;
using OPUS.General;
using OPUS.Global;
using System.Security;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        public System.Data.DataSet GetPaymentSpecificationByRequestID(System.Guid requestID)
        {
            Dental dental = new Dental();
            // LoginInfo is read from the global session at this moment; the facade carries it, not
            // this object.
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByRequestID(requestID);
        }

        public System.Data.DataSet GetPaymentSpecificationByMessageID(int messageID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.GetPaymentSpecificationByMessageID(messageID);
        }

        /// <summary>
        /// Response processing is scoped to one business and one clinic per call.
        /// </summary>
        public System.Data.DataSet ProcessClaimResponses(Int32 businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessClaimResponses(businessID, clinicID);
        }

        public System.Data.DataSet ProcessDentalCareContractResponses(Int32 businessID, string clinicID)
        {
            Dental dental = new Dental();
            dental.LoginInfo = LoginInfo;
            return dental.ProcessDentalCareContractResponses(businessID, clinicID);
        }
    }
}
