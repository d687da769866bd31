/*
 * Configuration element for one named environment, holding its cloud base URL and API key. All
 * three attributes are required, and Name is the key used by KprEnvironmentSettingCollection.
 */
using System.Configuration;

namespace Rallavik.Kpr {
	public class KprEnvironmentSetting : ConfigurationElement {
		[ConfigurationProperty("Name", IsRequired = true)]
		public string Name {
			get { return (string)this["Name"]; }
			set { this["Name"] = value; }
		}

		[ConfigurationProperty("CloudAppBaseUrl", IsRequired = true)]
		public string CloudAppBaseUrl {
			get { return (string)this["CloudAppBaseUrl"]; }
			set { this["CloudAppBaseUrl"] = value; }
		}

		[ConfigurationProperty("CloudAppApiKey", IsRequired = true)]
		public string CloudAppApiKey {
			get { return (string)this["CloudAppApiKey"]; }
			set { this["CloudAppApiKey"] = value; }
		}
	}
}
