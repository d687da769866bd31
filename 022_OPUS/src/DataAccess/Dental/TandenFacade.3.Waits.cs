// Members moved unchanged out of TandenFacade.3.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.IO;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        public System.Guid TandenTestConnectivity_V7(string strUserSSN, int businessID, string organizationNo)
        {
            // Validation runs before any request is built. If it fails, the empty Guid is returned
            // without contacting the service, so callers must treat Guid.Empty as not sent.
            if (!this.VerifyData_V7(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return Guid.Empty;
            }

            RequestType request;
            ReceiptType receipt;
            Guid requestGuid;

            try
            {
                request = new RequestType();

                TandenService wsTanden = new TandenService(this.UrlEndpoint, this.WSDefaultTimeout);
                wsTanden.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));

                //Create the new RequestType object with the useful fields
                request.requestid = Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Dashes and spaces are removed so the organization number reaches the service as
                // digits only, for example "556 677-8899" becomes "5566778899".
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();

                receipt = wsTanden.FKTVTestConnectivity(request);

                // The returned Guid is the service's receipt id, not the request id generated
                // above. A null receipt yields the empty Guid.
                if (receipt != null)
                    requestGuid = new Guid(receipt.requestid);
                else
                    requestGuid = Guid.Empty;
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            return requestGuid;
        }
    }
}
