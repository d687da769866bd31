/*
 * Calls the remote on-premise registration API to create, connect and disconnect on-premise
 * endpoints for sets of database IDs. Each public method first refreshes the security token
 * through EnsureTokenIsSet. It then opens a client against the configured base address with that
 * token for the one call and disposes it. The token is read again before every call instead of
 * being reused from the previous one.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.ServiceModel;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public sealed class OnPremiseRegistrationService : IOnPremiseRegistrationService
    {
        private readonly Uri _backendAPIUri;
        private readonly IAuthenticationHandler _authenticationHandler;
        /// <summary>
        /// Overwritten by EnsureTokenIsSet at the start of every call; the clients receive it as a
        /// constructor argument.
        /// </summary>
        private string _token;

        public OnPremiseRegistrationService(IAuthenticationHandler authenticationHandler)
        {
            // Read once from the ApiUri app setting; a missing or malformed value makes the Uri
            // constructor, and so this constructor, throw.
            _backendAPIUri = new Uri(ConfigurationManager.AppSettings["ApiUri"]);
            _authenticationHandler = authenticationHandler;
        }

        public OnPremiseAddress Create(IEnumerable<Guid> pDatabaseIDs)
        {
            EnsureTokenIsSet();
            using (var client = new OnPremiseRegistrationClient(_backendAPIUri, _token))
            {
                return client.Create(pDatabaseIDs);
            }
        }

        public bool Connect(OnPremiseAddress pEndpointDescription, IEnumerable<Guid> pDatabases)
        {
            EnsureTokenIsSet();
            using (var client = new OnPremiseRegistrationClient(_backendAPIUri, _token))
            {
                return client.Connect(pEndpointDescription, pDatabases);
            }
        }

        public void Disconnect(OnPremiseAddress pEndpointDescription)
        {
            EnsureTokenIsSet();
            using (var client = new OnPremiseRegistrationClient(_backendAPIUri, _token))
            {
                client.Disconnect(pEndpointDescription);
            }
        }

        /// <summary>
        /// Same as the other Create overload but lets the caller choose the channel; BELSAVEL is the
        /// default.
        /// </summary>
        public OnPremiseAddress Create(IEnumerable<Guid> pDatabaseIDs, ChannelType channelType = ChannelType.BELSAVEL)
        {
            // Under C# overload resolution, a call that passes only the IDs binds to the
            // one-parameter overload, so such calls never reach this BELSAVEL default; callers
            // select this overload by passing a channel.
            EnsureTokenIsSet();
            using (var client = new OnPremiseRegistrationClient(_backendAPIUri, _token))
            {
                return client.Create(pDatabaseIDs, channelType);
            }
        }

        /// <summary>
        /// Tries the current token first. Only when that returns null does it search for a valid
        /// certificate and ask once more, throwing UnauthorizedAccessException if the result is
        /// still null. The return value duplicates the _token field, which is what the callers
        /// read.
        /// </summary>
        private string EnsureTokenIsSet()
        {
            _token = _authenticationHandler.ClientAuthentication.RetrieveSecurityToken();
            if (_token != null)
                return _token;

            _authenticationHandler.FindValidCertificate();
            _token = _authenticationHandler.ClientAuthentication.RetrieveSecurityToken();

            if (_token == null)
            {
                throw new UnauthorizedAccessException("No valid certificate was found to grant account access.");
            }

            return _token;
        }
    }
}
