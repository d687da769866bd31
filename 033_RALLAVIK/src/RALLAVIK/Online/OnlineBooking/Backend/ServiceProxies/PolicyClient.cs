/*
 * Updates the cancellation and no-show policy through the client API and returns the policy that
 * the server sends back after the PUT.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class PolicyClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// The base URI is read from configuration, and the token is read from the authentication
        /// service once, here. This instance keeps that token string for its whole lifetime.
        /// </summary>
        public PolicyClient(IBackendAuthenticationService backendAuthenticationService)
            : base(new Uri(BELSAVEL.DesktopApplication.Configuration.RallavikDesktopAppConfiguration.ClientApiUri), backendAuthenticationService.Token)
        { }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public CancellationNoShowPolicy UpdateCancellationNoShowPolicyContent(CancellationNoShowPolicy policy)
        {
            return Put<CancellationNoShowPolicy, CancellationNoShowPolicy>("policies/cancellation-no-show-policy", policy);
        }
    }
}
