using System.Configuration;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Handles opus service configuration
    /// </summary>
    public class LogConfigurationSection : BaseConfigurationSection
    {
        /// <summary>
        /// Sets up a new instance of the LogConfigurationSection
        /// </summary>
        public LogConfigurationSection() : base("LogConfiguration")
        {
        }

        /// <summary>
        /// Gets or sets the email notification configuration
        /// </summary>
        [ConfigurationProperty("EmailNotification")]
        public EmailNotificationConfiguration EmailNotification
        {
            get
            {
                // With no EmailNotification element present, the configuration system returns an
                // element holding defaults, so alerts stay off.
                return (EmailNotificationConfiguration)this["EmailNotification"];
            }

            set
            {
                this["EmailNotification"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the log file configuration 
        /// </summary>
        [ConfigurationProperty("LogFileConfiguration")]
        public LogFileConfiguration LogFileConfiguration
        {
            get
            {
                // With no LogFileConfiguration element present, LogToFile reads as false.
                return (LogFileConfiguration)this["LogFileConfiguration"];
            }

            set
            {
                this["LogFileConfiguration"] = value;
            }
        }
    }
}
