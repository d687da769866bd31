/*
 * Registers, deregisters and looks up on-premise addresses for databases through a remote client
 * API. The base address of that API comes from the desktop application configuration. Before each
 * request, EnsureTokenIsSet obtains a security token. A new OnPremiseAddressClient is then built
 * from the base URI and that token, and it is disposed after its single request. The token is kept
 * in a field, but every call fetches it again before use.
 */
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Security;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    [ExcludeFromCodeCoverage]
    public sealed class OnPremiseAddressService : IOnPremiseAddressService
    {
        private readonly Uri _backendAPIUri;
        private readonly IAuthenticationHandler _authenticationHandler;
        /// <summary>
        /// Overwritten by EnsureTokenIsSet at the start of every public call and then passed to the
        /// client that call creates.
        /// </summary>
        private string _token;

        public OnPremiseAddressService(IAuthenticationHandler authenticationHandler)
        {
            // The configured address is parsed once, in the constructor, so a missing or malformed
            // setting makes construction fail with the Uri constructor's exception.
            _backendAPIUri = new Uri(OpusDesktopAppConfiguration.ClientV2ApiUri);
            _authenticationHandler = authenticationHandler;
        }

        /// <inheritdoc />
        public bool RegisterDatabasesAtAddresses(List<Guid> databaseIds, List<OnPremiseAddress> onPremiseAddresses)
        {
            EnsureTokenIsSet();

            using (var client = new OnPremiseAddressClient(_backendAPIUri, _token))
            {
                return client.RegisterDatabasesAtAddress(databaseIds, onPremiseAddresses);
            }
        }

        public void DeregisterDatabasesAtAddresses(List<OnPremiseAddress> onPremiseAddresses)
        {
            EnsureTokenIsSet();

            using (var client = new OnPremiseAddressClient(_backendAPIUri, _token))
            {
                client.DeregisterDatabasesAtAddress(onPremiseAddresses);
            }
        }

        /// <inheritdoc />
        public List<OnPremiseAddress> RequestServiceBusEndpointAddressesForDesktopClient(IEnumerable<Guid> databaseIds, ChannelType channelType = ChannelType.None)
        {
            EnsureTokenIsSet();

            using (var client = new OnPremiseAddressClient(_backendAPIUri, _token))
            {
                return client.RequestServiceBusEndpointAddressesForDesktopClient(databaseIds, channelType);
            }
        }

        /// <summary>
        /// First asks the authentication handler for a token. Only when that gives null does it ask
        /// the handler to find a valid certificate, and then it tries once more. If the second
        /// attempt is also null, UnauthorizedAccessException is thrown, so no client request is
        /// ever made with a null token.
        /// </summary>
        private string EnsureTokenIsSet()
        {
            _token = _authenticationHandler.ClientAuthentication.RetrieveSecurityToken();
            if (_token == null)
            {
                _authenticationHandler.FindValidCertificate();
                _token = _authenticationHandler.ClientAuthentication.RetrieveSecurityToken();
            }

            if (_token == null)
            {
                throw new UnauthorizedAccessException("No valid certificate was found to grant account access.");
            }

            return _token;
        }
    }
}
