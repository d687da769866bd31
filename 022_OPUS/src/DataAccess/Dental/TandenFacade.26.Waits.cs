// Members moved unchanged out of TandenFacade.26.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.General;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography.X509Certificates;
using System.Timers;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        public Guid TandenTestConnectivity_V6(string strUserSSN, int businessID, string organizationNo)
        {
            RequestType request;
            ReceiptType response;
            if (!VerifyData_V6(organizationNo, strUserSSN, "33399699", "191212121212"))
            {
                return new Guid();
            }
            try
            {
                request = new OPUS.DataAccess.Dental.TandenV6.RequestType();
                var client = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSDefaultTimeout);
                client.ClientCertificates.Add(GetTandenCertificate_V6(businessID));


                request.requestid = System.Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();
                response = client.FKTVTestConnectivity(request);
                if (response != null)
                {
                    return new Guid(response.requestid);
                }
                else
                {
                    return new Guid();
                }
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }
    }
}
