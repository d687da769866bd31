/*
 * Asks the web API, without a prior token, for a backend token tied to a certificate thumbprint
 * and an account id, and returns the response as a string.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class BackendAuthenticationClient : WebApiClientBase
    {
        private static readonly ILog _logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public BackendAuthenticationClient(Uri pServiceUri) : base(pServiceUri) { }
        protected override ILog Logger { get { return _logger; } }

        public string GetToken(string thumbprint, Guid accountId)
        {
            // Format N writes the Guid as 32 hex digits with no hyphens or braces. The thumbprint
            // is concatenated unescaped.
            return Get<string>("authentication/backend/token?thumbprint=" + thumbprint + "&accountId=" + accountId.ToString("N"));
        }
    }
}
