using System;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;

namespace Rallavik.Online.Infrastructure.Azure.ServiceBus
{
    /// <summary>New relay addresses of the service bus namespace and the check that an address is one of them
    /// (for OnPremiseAddressCreator).</summary>
    public interface IOnPremiseAddressCreator
    {
        OnPremiseAddress CreateNewHttpsAddress();
        OnPremiseAddress CreateNewAddress();
        OnPremiseAddress CreateNewTcpAddress();
        bool ValidateEndpoint(OnPremiseAddress address);
    }

    /// <summary>A database's relay address on the primary or fallback relay (for ServiceBusRelayAddressService).</summary>
    public interface IServiceBusRelayAddressService
    {
        OnPremiseAddress CreateServiceBusRelayAddress(string accountName, Guid opusDatabaseId, ChannelType channelType, ServiceBusRelayType serviceBusRelayType);
        bool IsAddressValid(OnPremiseAddress address);
    }

    /// <summary>A client channel of contract T to an on-premise service behind its relay address (for
    /// OnPremiseChannelFactory).</summary>
    public interface IOnPremiseChannelFactory<T>
    {
        T Create(OnPremiseAddress address);
    }

    /// <summary>The shared access signature token that lets a client call a relay address, per relay (for
    /// OnPremiseChannelFactory).</summary>
    public interface IServiceBusRelayTokenService
    {
        string GetSharedAccessSignatureTokenForPrimaryRelayAddress(string relayAddress);
        string GetSharedAccessSignatureTokenForFallbackRelayAddress(string relayAddress);
    }
}
