using System;
using System.Collections.Generic;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Asks Rallavik Online for the relay addresses the desktop service listens on, and registers the
    /// on-premise databases at those addresses.
    /// </summary>
    public interface IOnPremiseAddressService
    {
        bool RegisterDatabasesAtAddresses(List<Guid> databaseIds, List<OnPremiseAddress> onPremiseAddresses);

        void DeregisterDatabasesAtAddresses(List<OnPremiseAddress> onPremiseAddresses);

        List<OnPremiseAddress> RequestServiceBusEndpointAddressesForDesktopClient(IEnumerable<Guid> databaseIds, ChannelType channelType = ChannelType.None);
    }
}
