// Stand-in for WSE 3.0's Microsoft.Web.Services3.WebServicesClientProtocol: the SOAP client base
// of the generated OPUS proxies. WSE's own message pipeline (policies, security tokens) is not
// rebuilt; calls go out as plain SOAP through SoapHttpClientProtocol.
using System.Web.Services.Protocols;

namespace Microsoft.Web.Services3
{
    public class WebServicesClientProtocol : SoapHttpClientProtocol
    {
        // WSE's switch for MTOM-encoded messages; the plain SOAP calls here are never MTOM-encoded,
        // so the switch is only kept for the callers that set it.
        public bool RequireMtom { get; set; }
    }
}
