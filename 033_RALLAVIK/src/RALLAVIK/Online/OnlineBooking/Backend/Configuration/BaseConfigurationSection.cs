/*
 * Abstract base for custom configuration sections that carry the name they are registered under,
 * so callers can find or add a section by asking it for its name.
 */
using System.Configuration;

namespace BELSAVEL.DesktopApplication.Configuration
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
