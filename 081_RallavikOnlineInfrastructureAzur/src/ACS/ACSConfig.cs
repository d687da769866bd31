/*
 * Supplies the access control and Service Bus namespace settings, picking the source on each read:
 * outside an Azure role the value comes from the process configuration file's app settings, and
 * inside a role it comes from the role's service configuration. Nothing is cached, so every
 * property access repeats the lookup.
 */
using Microsoft.WindowsAzure.ServiceRuntime;
using System.Configuration;

namespace Rallavik.Online.Infrastructure.Azure.ACS
{
    public static class ACSConfig
    {
        /// <summary>
        /// Reads the ServiceBus_Namespace key rather than an ACS_ key, so this value and the
        /// Service Bus settings share one configured namespace.
        /// </summary>
        public static string Namespace
        {
            get
            {
                // Outside a role a missing key yields null, while inside a role an undefined
                // setting makes the lookup throw.
                if (!RoleEnvironment.IsAvailable)
                    return ConfigurationManager.AppSettings["ServiceBus_Namespace"];
                return RoleEnvironment.GetConfigurationSettingValue("ServiceBus_Namespace");
            }
        }


        public static string TrustedTokenPolicyKey
        {
            get
            {
                if (!RoleEnvironment.IsAvailable)
                    return ConfigurationManager.AppSettings["ACS_TrustedTokenPolicyKey"];
                return RoleEnvironment.GetConfigurationSettingValue("ACS_TrustedTokenPolicyKey");
            }
        }

        public static string TrustedAudience
        {
            get
            {
                if (!RoleEnvironment.IsAvailable)
                    return ConfigurationManager.AppSettings["ACS_TrustedAudience"];
                return RoleEnvironment.GetConfigurationSettingValue("ACS_TrustedAudience");
            }
        }

        public static string ManagementServiceIdentityName
        {
            get
            {
                if (!RoleEnvironment.IsAvailable)
                    return ConfigurationManager.AppSettings["ACS_ManagementServiceIdentityName"];
                return RoleEnvironment.GetConfigurationSettingValue("ACS_ManagementServiceIdentityName");
            }
        }

        public static string ManagementServiceIdentityKey
        {
            get
            {
                if (!RoleEnvironment.IsAvailable)
                    return ConfigurationManager.AppSettings["ACS_ManagementServiceIdentityKey"];
                return RoleEnvironment.GetConfigurationSettingValue("ACS_ManagementServiceIdentityKey");
            }
        }
    }
}
