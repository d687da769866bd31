using System;
using System.Configuration;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Helper class for fetching configuration sections
    /// </summary>
    public static class ConfigurationSectionFetcher
    {
        /// <summary>
        /// Gets the specified configuration
        /// </summary>
        /// <param name="executablePath">Path to the assembly</param>
        /// <returns>Configuration pointing to the assembly's configuration file</returns>
        private static Configuration GetConfiguration(string executablePath)
        {
            return ConfigurationManager.OpenExeConfiguration(executablePath);
        }

        /// <summary>
        /// Gets a section from config
        /// </summary>
        /// <typeparam name="T">Type of section to get</typeparam>
        /// <param name="executablePath">Path to executable</param>
        /// <returns>The found section</returns>
        public static T GetSection<T>(string executablePath)
            where T : BaseConfigurationSection, new()
        {
            // We must create an empty section and get its name, because the section name is only known to an instance
            var sectionName = new T().SectionName;

            // The cast throws if the section registered under this name is of another type; a
            // missing section yields null instead.
            var section = (T)GetConfiguration(executablePath).GetSection(sectionName);

            if (section == null)
            {
                // With no section in the file, a fresh instance supplies every property's declared
                // default, so callers never see null.
                section = new T();
            }

            return section;
        }
    }
}
