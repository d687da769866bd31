// Stand-in for Microsoft.WindowsAzure.ServiceRuntime.RoleEnvironment (Azure cloud-service role host, not served).
// Programs here never run inside an Azure role, so the role environment is never available and callers read
// their settings from their own configuration file, as they do on premises.
using System;

namespace Microsoft.WindowsAzure.ServiceRuntime
{
    public static class RoleEnvironment
    {
        public static bool IsAvailable => false;

        public static string GetConfigurationSettingValue(string configurationSettingName)
        {
            throw new InvalidOperationException("The role environment is not available: " + configurationSettingName);
        }
    }
}
