/*
 * Configuration section that groups the general switches, the KPR configuration collection and the
 * named environments. All three child elements are required.
 */
using System.Configuration;
using Rallavik.Service;

namespace Rallavik.Kpr {
	public class KprServiceConfiguration : BaseConfigurationSection {
		/// <summary>
		/// KprServiceConfigurationHandler finds this section by the SectionName of a newly
		/// constructed instance.
		/// </summary>
		public KprServiceConfiguration()
			: base("KprServiceConfiguration") {
		}

		[ConfigurationProperty("General", IsRequired = true)]
		public KprGeneralSettings General {
			get { return (KprGeneralSettings)this["General"]; }
			set { this["General"] = value; }
		}

		[ConfigurationProperty("KprConfigurations", IsRequired = true)]
		public KprConfigurationCollection KprConfigurations {
			get { return (KprConfigurationCollection)this["KprConfigurations"]; }
			set { this["KprConfigurations"] = value; }
		}

		[ConfigurationProperty("KprEnvironments", IsRequired = true)]
		public KprEnvironmentSettingCollection KprEnvironments {
			get { return (KprEnvironmentSettingCollection)this["KprEnvironments"]; }
			set { this["KprEnvironments"] = value; }
		}
	}
}
