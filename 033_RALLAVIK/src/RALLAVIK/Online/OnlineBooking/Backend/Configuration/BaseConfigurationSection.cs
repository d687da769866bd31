using System.Configuration;

namespace Rallavik.Online.OnlineBooking.Backend.Configuration
{
    public abstract class BaseConfigurationSection : ConfigurationSection
    {
        protected BaseConfigurationSection(string sectionName)
        {
            SectionName = sectionName;
        }

        /// <summary>
        /// Key under which the section is registered in and read from the configuration file.
        /// </summary>
        public string SectionName { get; private set; }
    }
}
