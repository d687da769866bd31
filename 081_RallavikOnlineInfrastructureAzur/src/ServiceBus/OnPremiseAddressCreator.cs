/*
 * Builds Service Bus relay addresses under one configured namespace, each with a fresh random
 * path, and checks whether an address lies under that namespace over sb or https.
 */
using System;
using Microsoft.ServiceBus;
using Rallavik.Online.Infrastructure.Azure.SAS;

namespace Rallavik.Online.Infrastructure.Azure.ServiceBus
{
    public sealed class OnPremiseAddressCreator : IOnPremiseAddressCreator
    {
        /// <summary>
        /// Read once per instance; creating and validating addresses both rely on it.
        /// </summary>
        private readonly string _serviceNamespace = SASPublicConfig.ServiceBusNamespace;

        public OnPremiseAddress CreateNewHttpsAddress()
        {
            return CreateAddress("https");
        }

        public OnPremiseAddress CreateNewAddress()
        {
            return CreateAddress("https");
        }

        public OnPremiseAddress CreateNewTcpAddress()
        {
            return CreateAddress("sb");
        }

        public bool ValidateEndpoint(OnPremiseAddress address)
        {
            if (address == null || address.Uri == null)
            {
                // A null address or URI is rejected rather than thrown on.
                return false;
            }

            var tcpBase = ServiceBusEnvironment.CreateServiceUri("sb", _serviceNamespace, string.Empty);
            var httpsBase = ServiceBusEnvironment.CreateServiceUri("https", _serviceNamespace, string.Empty);

            // IsBaseOf accepts any URI below the namespace root, so addresses from other
            // namespaces fail.
            return tcpBase.IsBaseOf(address.Uri) || httpsBase.IsBaseOf(address.Uri);
        }

        private OnPremiseAddress CreateAddress(string scheme)
        {
            // Format "N" gives 32 hex digits with no hyphens, so each address gets its own path
            // segment.
            var sessionId = Guid.NewGuid().ToString("N");
            var uri = ServiceBusEnvironment.CreateServiceUri(scheme, _serviceNamespace, sessionId);
            return new OnPremiseAddress
            {
                Uri = uri
            };
        }
    }
}
