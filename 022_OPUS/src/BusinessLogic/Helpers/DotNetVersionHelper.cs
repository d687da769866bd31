// For the web-service clients and the e-mail service: lets the process use TLS 1.2 for its outgoing HTTPS calls,
// besides the protocols already allowed.
using System.Net;

namespace OPUS.BusinessLogic.Helpers
{
    public static class DotNetVersionHelper
    {
        public static void SetSSLProtocolVersion()
        {
            ServicePointManager.SecurityProtocol |= SecurityProtocolType.Tls12;
        }
    }
}
