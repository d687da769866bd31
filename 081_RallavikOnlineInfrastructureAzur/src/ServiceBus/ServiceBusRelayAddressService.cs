/*
 * Builds and checks relay addresses for on-premise endpoints in the primary and fallback Service
 * Bus namespaces. CreateServiceBusRelayAddress composes a URI from an account name and database
 * id. IsAddressValid accepts a URI only if it lies under one of four root URIs precomputed from
 * the two namespaces and two schemes.
 */
using System;
using Microsoft.ServiceBus;
using Rallavik.Online.Infrastructure.Azure.SAS;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.ServiceBus;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;

namespace Rallavik.Online.Infrastructure.Azure.ServiceBus
{
    public sealed class ServiceBusRelayAddressService : IServiceBusRelayAddressService
    {
        /// <summary>
        /// These empty-path roots serve only as prefixes for IsAddressValid.
        /// </summary>
        private static readonly Uri PrimaryDummySbAddress = ServiceBusEnvironment.CreateServiceUri("sb",
            SASPublicConfig.PrimaryServiceBusNamespace, string.Empty);
        private static readonly Uri PrimaryDummyHttpsAddress = ServiceBusEnvironment.CreateServiceUri("https",
            SASPublicConfig.PrimaryServiceBusNamespace, string.Empty);
        private static readonly Uri FallbackDummySbAddress = ServiceBusEnvironment.CreateServiceUri("sb",
            SASPublicConfig.FallbackServiceBusNamespace, string.Empty);
        private static readonly Uri FallbackDummyHttpsAddress = ServiceBusEnvironment.CreateServiceUri("https",
            SASPublicConfig.FallbackServiceBusNamespace, string.Empty);

        public OnPremiseAddress CreateServiceBusRelayAddress(string accountName, Guid opusDatabaseId,
            ChannelType channelType, ServiceBusRelayType serviceBusRelayType)
        {
            // The Guid uses the N format, 32 hex digits without hyphens, so account "acme" yields
            // a path of "acme~" followed by those digits.
            var serviceBusPath = accountName + "~" + opusDatabaseId.ToString("N");

            // Any channel type other than Https yields the sb scheme, which
            // OnPremiseChannelFactory later maps to the TCP relay binding.
            var urlScheme = (channelType == ChannelType.Https ? "https" : "sb");

            Uri uri;

            switch (serviceBusRelayType)
            {
                case ServiceBusRelayType.Primary:
                    uri = ServiceBusEnvironment.CreateServiceUri(urlScheme,
                            SASPublicConfig.PrimaryServiceBusNamespace, serviceBusPath);
                    break;
                case ServiceBusRelayType.Fallback:
                    uri = ServiceBusEnvironment.CreateServiceUri(urlScheme,
                            SASPublicConfig.FallbackServiceBusNamespace, serviceBusPath);
                    break;
                default:
                    throw new NotSupportedException("The only choices are Primary and fallback service bus relays");
            }

            return new OnPremiseAddress(uri) {ChannelType = channelType};
        }

        public bool IsAddressValid(OnPremiseAddress address)
        {
            if (address == null || address.Uri == null)
            {
                return false;
            }
            // IsBaseOf compares scheme, host and path prefix. An https address under the primary
            // namespace passes, while the same path on another host or scheme fails.
            return PrimaryDummySbAddress.IsBaseOf(address.Uri) || PrimaryDummyHttpsAddress.IsBaseOf(address.Uri)
                   || FallbackDummySbAddress.IsBaseOf(address.Uri) || FallbackDummyHttpsAddress.IsBaseOf(address.Uri);
        }

    }
}
