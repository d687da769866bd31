// For its caller NavetWebServiceWrapper (demo mode): the SOAP client of the Navet demo
// service that answers the registration date of a person. The address comes from the appSettings
// key Navet.DemoServiceUrl.
using System.Configuration;
using System.Web.Services;
using System.Web.Services.Protocols;

namespace OPUS.BusinessLogic.Wrappers
{
    [WebServiceBinding(Name = "NaDemoWSSoapBinding", Namespace = "https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/demo")]
    public class NaDemoWSService : SoapHttpClientProtocol
    {
        public NaDemoWSService()
        {
            this.Url = ConfigurationManager.AppSettings["Navet.DemoServiceUrl"];
        }

        [SoapRpcMethod("", RequestNamespace = "https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/demo", ResponseNamespace = "https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/demo")]
        public string getDatum(string personId)
        {
            object[] results = this.Invoke("getDatum", new object[] { personId });
            return (string)results[0];
        }
    }
}
