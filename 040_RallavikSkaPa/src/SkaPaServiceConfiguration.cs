/*
 * Configuration section named "SkaPaServiceConfiguration" that holds the required collection of
 * SkaPaConfiguration entries, read and written under the key "SkaPaConfigurations" through the
 * base indexer.
 */
using Rallavik.Service;
using Rallavik.Service.Logging;
using System.Configuration;

namespace Rallavik.SkaPa
{
    public class SkaPaServiceConfiguration : BaseConfigurationSection
    {
        public SkaPaServiceConfiguration()
            : base("SkaPaServiceConfiguration")
        {
        }

        #region Configuration Sections
        [ConfigurationProperty("SkaPaConfigurations", IsRequired = true)]
        public SkaPaConfigurationCollection SkaPaConfigurations
        {
            get
            {
                return (SkaPaConfigurationCollection)this["SkaPaConfigurations"];
            }
            set
            {
                this["SkaPaConfigurations"] = value;
            }
        }
        #endregion
    }
}
