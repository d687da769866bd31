/*
 * Registers on-premise connections with the service: Create posts a set of database IDs and
 * receives an OnPremiseAddress, optionally for a given channel type, and Connect and Disconnect
 * then post that address back. Connect asks for decentralized authentication in its request body.
 * The last address returned by either Create overload is kept in a field on the instance.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Messaging;
using System.Reflection;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class OnPremiseRegistrationClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// Overwritten by every Create call, with null when the response body deserializes to null.
        /// </summary>
        private OnPremiseAddress _Endpoint;

        public OnPremiseRegistrationClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        /// <summary>
        /// With a token the Authorization header is set from the start; the URI-only constructor
        /// relies on a 401 and RenewToken to obtain one.
        /// </summary>
        public OnPremiseRegistrationClient(Uri pServiceUri, string pSecurityToken)
            : base(pServiceUri, pSecurityToken)
        {
        }

        public OnPremiseAddress Create(IEnumerable<Guid> pDatabaseIDs)
        {
            _Endpoint = Post<IEnumerable<Guid>, OnPremiseAddress>("OnPremiseAddress", pDatabaseIDs);
            // Only logs when an address came back; a null is still returned to the caller.
            if (_Endpoint != null)
            {
                _Logger.Debug("Retrieved endpoint: " + _Endpoint.Uri);
            }
            return _Endpoint;
        }

        public OnPremiseAddress Create(IEnumerable<Guid> databaseIds, ChannelType type)
        {
            // Produces the query channelType=<member name>, since enum ToString gives the member
            // name, or a number for an undefined value.
            var queryParams = new Tuple<string, string>[] { new Tuple<string, string>("channelType", type.ToString()) };
            Logger.Debug("Requested channeltype: " + type.ToString());
            _Endpoint = Post<IEnumerable<Guid>, OnPremiseAddress>("OnPremiseAddress", databaseIds, queryParams);
            if (_Endpoint != null)
            {
                _Logger.Debug("Retrieved endpoint: " + _Endpoint.Uri);
            }
            return _Endpoint;
        }

        public bool Connect(OnPremiseAddress pEndpointDescription, IEnumerable<Guid> pDatabases)
        {
            var request = new OnPremiseConnectionRequest()
            {
                Address = pEndpointDescription,
                Databases = pDatabases,
                UseDecentralizedAuthentication = true
            };
            // The service's bool reply is returned as is; an HTTP failure throws rather than
            // giving false.
            return Post<OnPremiseConnectionRequest, bool>("OnPremiseConnection/Connect", request);
        }

        public void Disconnect(OnPremiseAddress pEndpointDescription)
        {
            // Uses the void Post, so only the status code is checked.
            Post("OnPremiseConnection/Disconnect", pEndpointDescription);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
