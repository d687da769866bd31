/*
 * Gets service bus relay URIs and tokens for on-premise addresses. It first makes sure the client
 * authentication holds a security token, then calls the relay authentication client at the client
 * API address from configuration. A fresh relay client is created and disposed for each call.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class ServiceBusAuthenticationService : IServiceBusAuthenticationService
    {
        private readonly Uri _desktopClientApiUri;
        private readonly IAuthenticationHandler _authenticationHandler;

        public ServiceBusAuthenticationService(IAuthenticationHandler authenticationHandler)
        {
            _desktopClientApiUri = new Uri(RallavikDesktopAppConfiguration.ClientApiUri);
            _authenticationHandler = authenticationHandler;
        }

        public List<(Uri ServiceBusAuthenticateServiceUri, string Token)> GetServiceBusAuthenticateServiceUriTokenPairs(IEnumerable<OnPremiseAddress> serviceUris)
        {
            // The returned token is discarded; the relay client is given
            // ClientAuthentication.Token instead.
            EnsureTokenIsSet();

            using (var serviceBusRelayAuthenticationClient = new ServiceBusRelayAuthenticationClient(_desktopClientApiUri, _authenticationHandler.ClientAuthentication.Token))
            {
                return serviceBusRelayAuthenticationClient.GetServiceUriTokenPairs(serviceUris);
            }
        }

        /// <summary>
        /// If no token is present, one attempt is made to find a valid certificate and the token is
        /// read again. If it is still null, UnauthorizedAccessException is thrown.
        /// </summary>
        private string EnsureTokenIsSet()
        {
            var securityToken = _authenticationHandler.ClientAuthentication.RetrieveSecurityToken();

            if (securityToken == null)
            {
                _authenticationHandler.FindValidCertificate();
                securityToken = _authenticationHandler.ClientAuthentication.RetrieveSecurityToken();
            }

            if (securityToken == null)
            {
                throw new UnauthorizedAccessException("Not authorized");
            }

            return securityToken;
        }
    }
}
