/*
 * Supplies the Service Bus issuer name and secret, each looked up afresh on every read: from the
 * role's service configuration inside an Azure role, otherwise from the app settings, where a
 * missing key gives null.
 */
using Microsoft.WindowsAzure.ServiceRuntime;
using System.Configuration;

namespace Rallavik.Online.Infrastructure.Azure.ServiceBus
{
    public static class ServiceBusConfig
    {
        public static string IssuerName
        {
            get
            {
                if (!RoleEnvironment.IsAvailable)
                    return ConfigurationManager.AppSettings["ServiceBus_IssuerName"];
                return RoleEnvironment.GetConfigurationSettingValue("ServiceBus_IssuerName");
            }
        }

        public static string IssuerSecret
        {
            get
            {
                if (!RoleEnvironment.IsAvailable)
                    return ConfigurationManager.AppSettings["ServiceBus_IssuerSecret"];
                return RoleEnvironment.GetConfigurationSettingValue("ServiceBus_IssuerSecret");
            }
        }
    }
}
