/*
 * Top-level switches. Enabled defaults to false and Environment to an empty string when their
 * attributes are absent.
 */
using System.Configuration;

namespace Rallavik.Kpr {
	public class KprGeneralSettings : ConfigurationElement {

		[ConfigurationProperty("Enabled", IsRequired = false, DefaultValue = false)]
		public bool Enabled {
			get { return (bool)this["Enabled"]; }
			set { this["Enabled"] = value; }
		}
		
		[ConfigurationProperty("Environment", IsRequired = false, DefaultValue = "")]
		public string Environment {
			get { return (string)this["Environment"]; }
			set { this["Environment"] = value; }
		}
	}
}
