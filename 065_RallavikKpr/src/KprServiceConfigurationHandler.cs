/*
 * Loads KprServiceConfiguration from the .config file of a given executable. If the file has no
 * such section, it falls back to a default-constructed one, so the property is non-null after
 * LoadFromFile.
 */
using System.Configuration;
using Rallavik.Service;

namespace Rallavik.Kpr {
	public class KprServiceConfigurationHandler {
		public KprServiceConfiguration KprServiceConfiguration { get; private set; }

		public void LoadFromFile(string executablePath) {
			var config = ConfigurationManager.OpenExeConfiguration(executablePath);
			KprServiceConfiguration = GetSection<KprServiceConfiguration>(config);
		}

		private T GetSection<T>(Configuration config) where T : BaseConfigurationSection, new() {
			var section = (T)config.GetSection(new T().SectionName);
			if (section == null) {
				section = new T();
			}
			return section;
		}
	}
}
