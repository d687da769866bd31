/*
 * Controller contract that builds an on-premise address for the given database IDs.
 */
using System.Collections.Generic;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1
{
    public interface IOnPremiseAddressV1Controller
    {
        /// <summary>
        /// Callers that omit channelType get ChannelType.Tcp.
        /// </summary>
        OnPremiseAddress Create(IEnumerable<System.Guid> pDatabaseIDs, ChannelType channelType = ChannelType.Tcp);
    }
}
