/*
 * Web API client for the on-premise address and connection endpoints. Create asks the backend for
 * an OnPremiseAddress for a set of database IDs, Connect sends that address together with the
 * databases, and Disconnect posts the address to the disconnect endpoint. Requests go through the
 * authenticated base class's Post, using the service URI and security token passed to the
 * constructor. The address from the latest Create is kept in _Endpoint and logged when present.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Messaging;
using Rallavik.Online.OnlineBooking.Enums;


namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class OnPremiseRegistrationClient : AuthenticatedWebApiClientBase
    {
        #region Private members
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// Overwritten by each Create call, including with null when the backend returns no
        /// address.
        /// </summary>
        private OnPremiseAddress _Endpoint = null;
        #endregion

        #region Constructors
        public OnPremiseRegistrationClient(Uri pServiceUri, string pSecurityToken)
            : base(pServiceUri, pSecurityToken)
        {

        }
        #endregion

        #region Service functions
        public OnPremiseAddress Create(IEnumerable<Guid> pDatabaseIDs)
        {
            _Endpoint = Post<IEnumerable<Guid>, OnPremiseAddress>("OnPremiseAddress", pDatabaseIDs);
            if (_Endpoint != null)
                _Logger.Debug(string.Format("Retrieved endpoint: {0}", _Endpoint.Uri?.ToString()));
            return _Endpoint;
        }

        public OnPremiseAddress Create(IEnumerable<Guid> databaseIds, ChannelType type)
        {
            // The channel type travels as a channelType name/value pair alongside the body, using
            // the enum member name, such as Standard.
            var param = new[] { new Tuple<string, string>("channelType", type.ToString()) };
            Logger.Debug("Requested channeltype: " + type);
            _Endpoint = Post<IEnumerable<Guid>, OnPremiseAddress>("OnPremiseAddress", databaseIds, param);
            if (_Endpoint != null)
                _Logger.Debug(string.Format("Retrieved endpoint: {0}", _Endpoint.Uri?.ToString()));
            return _Endpoint;
        }

        public bool Connect(OnPremiseAddress pEndpointDescription, IEnumerable<Guid> pDatabases)
        {
            OnPremiseConnectionRequest _OnPremiseRequest = new OnPremiseConnectionRequest { Address = pEndpointDescription, Databases = pDatabases };
            // Sends the address and the database list as one OnPremiseConnectionRequest and
            // returns the backend's boolean answer.
            return Post<OnPremiseConnectionRequest, bool>("OnPremiseConnection/Connect", _OnPremiseRequest);
        }
        public void Disconnect(OnPremiseAddress pEndpointDescription)
        {
            Post("OnPremiseConnection/Disconnect", pEndpointDescription);
        }
        #endregion
        /// <summary>
        /// Supplies the static logger to the base class, so it logs under this class's type.
        /// </summary>
        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
