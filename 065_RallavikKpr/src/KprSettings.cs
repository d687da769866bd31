/*
 * Connection settings: the cloud base URL, the API key that Kpr passes to ApiKeyCrypto.Decrypt,
 * and the BatchSize Kpr uses when a watermark response gives none.
 */
using System.Configuration;

namespace Rallavik.Kpr {
	public class KprSettings : ConfigurationElement {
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

		[ConfigurationProperty("BatchSize", IsRequired = true)]
		public int BatchSize {
			get { return (int)this["BatchSize"]; }
			set { this["BatchSize"] = value; }
		}
	}
}
