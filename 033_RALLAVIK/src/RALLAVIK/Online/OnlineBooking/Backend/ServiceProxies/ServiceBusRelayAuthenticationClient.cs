/*
 * Requests a service URI and token pair from the authenticated web API for each on-premise address
 * given.
 */
using System.Collections.Generic;
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class ServiceBusRelayAuthenticationClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public ServiceBusRelayAuthenticationClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }
        
        protected override ILog Logger { get { return _logger; } }

        public List<(Uri ServiceUri, string Token)> GetServiceUriTokenPairs(IEnumerable<OnPremiseAddress> serviceUris)
        {
            // Each address is written with its ToString and repeated as a serviceUris parameter.
            // Addresses A and B give tokens?serviceUris=A&serviceUris=B. An empty sequence gives
            // tokens?serviceUris= with one empty value. The values are not escaped.
            return Get<List<(Uri, string)>>("authentication/servicebusrelay/tokens?serviceUris=" + string.Join("&serviceUris=", serviceUris));
        }
    }
}
