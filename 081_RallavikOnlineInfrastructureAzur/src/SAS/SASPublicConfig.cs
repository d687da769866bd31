using Microsoft.WindowsAzure.ServiceRuntime;
using System.Configuration;

namespace Rallavik.Online.Infrastructure.Azure.SAS
{
    /// <summary>
    /// The service bus namespaces the relay addresses live in (for OnPremiseAddressCreator,
    /// ServiceBusRelayAddressService and OnPremiseChannelFactory), read as ServiceBusConfig and ACSConfig read theirs:
    /// the namespace under ACSConfig's key, the primary and fallback relays under keys of the same family.
    /// </summary>
    public static class SASPublicConfig
    {
        public static string ServiceBusNamespace => Read("ServiceBus_Namespace");

        public static string PrimaryServiceBusNamespace => Read("ServiceBus_PrimaryNamespace");

        public static string FallbackServiceBusNamespace => Read("ServiceBus_FallbackNamespace");

        private static string Read(string key)
        {
            if (!RoleEnvironment.IsAvailable)
                return ConfigurationManager.AppSettings[key];
            return RoleEnvironment.GetConfigurationSettingValue(key);
        }
    }
}
