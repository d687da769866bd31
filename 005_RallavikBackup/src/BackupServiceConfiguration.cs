/*
 * Binds the configuration section named BackupServiceConfiguration. Its one required element,
 * BackupConfigurations, is read and written as a typed collection through the base section's
 * string indexer.
 */
using System.Configuration;
using Rallavik.Service;

namespace Rallavik.Backup
{
    public class BackupServiceConfiguration : BaseConfigurationSection
    {
        public BackupServiceConfiguration()
            : base("BackupServiceConfiguration")
        {}

        [ConfigurationProperty("BackupConfigurations", IsRequired = true)]
        public BackupConfigurationCollection BackupConfigurations
        {
            get { return (BackupConfigurationCollection) this["BackupConfigurations"]; }
            set { this["BackupConfigurations"] = value; }
        }
    }
}
