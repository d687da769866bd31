/*
 * Exchanges on-premise service bus endpoint addresses with the authenticated web API for this
 * desktop machine. The constructor tags every request with the machine name and the local IP
 * address. One call asks for addresses for a set of databases and a channel type. Two PATCH calls
 * either register databases at given addresses or deregister addresses.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;
using Rallavik.Online.Infrastructure.Utils.Networking;
using Rallavik.Online.OnlineBooking.Connectivity;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class OnPremiseAddressClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public OnPremiseAddressClient(Uri pServiceUri, string pSecurityToken) 
            : base(pServiceUri, pSecurityToken) 
        {
            // The headers are added once to the shared client, so they go with every request made
            // through this instance.
            Client.DefaultRequestHeaders.Add("client-machine-name", Environment.MachineName);

            string localIpAddress = IpAddressUtils.GetLocalIpAddress();
            Client.DefaultRequestHeaders.Add("local-ip-address", localIpAddress);
        }

        public List<OnPremiseAddress> RequestServiceBusEndpointAddressesForDesktopClient(IEnumerable<Guid> databaseIds, ChannelType type)
        {
            // The channel type is sent as the string that GetUnderlyingValue returns for it.
            string channelType = type.GetUnderlyingValue();
            var parameters = new {databaseIds, channelType};

            // databaseIds is enumerated here for the log and again when the body is serialized, so
            // a lazy sequence is evaluated twice.
            Logger.Debug("Requested channeltype: " + channelType + " for databases: " + string.Join(", ", databaseIds), nameof(RequestServiceBusEndpointAddressesForDesktopClient));
            var addresses = Post<object, List<OnPremiseAddress>>("DesktopClientAddresses", parameters);
            _Logger.Debug("Retrieved endpoint addresses:\n - " + string.Join("\n - ", addresses), nameof(RequestServiceBusEndpointAddressesForDesktopClient));

            return addresses;
        }

        /// <summary>
        /// Returns the bool that the server sends back for the PATCH.
        /// </summary>
        public bool RegisterDatabasesAtAddress(List<Guid> databaseIds, List<OnPremiseAddress> onPremiseAddresses)
        {
            var request = new RegisterDatabasesRequest
            {
                OnPremiseAddresses = onPremiseAddresses,
                DatabaseIds = databaseIds
            };

            return Patch<RegisterDatabasesRequest ,bool>("DesktopClientAddresses/RegisterDatabases", request);
        }

        /// <summary>
        /// Only the addresses are sent; deregistration carries no database ids, and no response
        /// value is read.
        /// </summary>
        public void DeregisterDatabasesAtAddress(List<OnPremiseAddress> onPremiseAddresses)
        {
            var request = new DeregisterDatabasesRequest
            {
                OnPremiseAddresses = onPremiseAddresses
            };

             PatchNoResult<DeregisterDatabasesRequest>("DesktopClientAddresses/DeregisterDatabases", request);
        }
    }
}
