/*
 * Abstract base for configuration sections that keeps the section name each subclass passes to its
 * constructor.
 */
using System.Configuration;

namespace Rallavik.Service
{
    public abstract class BaseConfigurationSection : ConfigurationSection
    {
        protected BaseConfigurationSection(string sectionName)
        {
            SectionName = sectionName;
        }

        public string SectionName { get; private set; }
    }
}
