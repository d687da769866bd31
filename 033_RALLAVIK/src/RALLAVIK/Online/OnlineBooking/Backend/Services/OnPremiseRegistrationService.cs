/*
 * Implements the on-premise registration service contract by forwarding each call to a new
 * OnPremiseRegistrationClient pointed at the configured client API. Before every call, a security
 * token is fetched through the authentication handler, with certificate lookup as a fallback. Each
 * client is disposed as soon as its single request returns. The API URI is read from configuration
 * once, in the constructor.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
using BELSAVEL.DesktopApplication.Configuration;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
	public sealed class OnPremiseRegistrationService : IOnPremiseRegistrationV1Service
	{
		#region Members

		private readonly Uri _backendAPIUri;
		private readonly IAuthenticationHandler _authenticationHandler;
		private string _token;

		#endregion

		#region Constructor
		public OnPremiseRegistrationService(IAuthenticationHandler authenticationHandler)
		{
			// A missing or malformed configured URI throws here, when the service is built, not at
			// the first call.
			_backendAPIUri = new Uri(RallavikDesktopAppConfiguration.ClientApiUri);
			_authenticationHandler = authenticationHandler;

		}


		#endregion


		#region IOnPremiseRegistrationService Members

        public OnPremiseAddress Create(IEnumerable<Guid> pDatabaseIDs)
        {
            EnsureTokenIsSet();
            using (var transport = new OnPremiseRegistrationClient(_backendAPIUri, _token))
                return transport.Create(pDatabaseIDs);
        }

        public bool Connect(OnPremiseAddress pEndpointDescription, IEnumerable<Guid> pDatabases)
        {
            EnsureTokenIsSet();
            using (var transport = new OnPremiseRegistrationClient(_backendAPIUri, _token))
                return transport.Connect(pEndpointDescription, pDatabases);
        }

        public void Disconnect(OnPremiseAddress pEndpointDescription)
        {
            EnsureTokenIsSet();
            using (var transport = new OnPremiseRegistrationClient(_backendAPIUri, _token))
                transport.Disconnect(pEndpointDescription);
        }

        /// <summary>
        /// A call with only database IDs binds to the one-argument overload, because C# prefers the
        /// candidate that needs no default filled in, so this one runs only when a channel type is
        /// given.
        /// </summary>
        public OnPremiseAddress Create(IEnumerable<Guid> pDatabaseIDs, ChannelType channelType = ChannelType.Standard)
        {
            EnsureTokenIsSet();

            using (var transport = new OnPremiseRegistrationClient(_backendAPIUri, _token))
                return transport.Create(pDatabaseIDs, channelType);
        }



        #endregion

        /// <summary>
        /// Fetches the token anew on every call rather than reusing _token. If none is available,
        /// it asks the handler to find a valid certificate and tries once more, then throws
        /// UnauthorizedAccessException, so no request is sent without a token.
        /// </summary>
        private string EnsureTokenIsSet()
        {
            _token = _authenticationHandler.ClientAuthentication.RetrieveSecurityToken();
            if(_token == null)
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
