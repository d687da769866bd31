using System.Configuration;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Log file configuration section
    /// </summary>
    public class LogFileConfiguration : ConfigurationElement
    {
        /// <summary>
        /// Gets or sets whether to log to the log file
        /// </summary>
        [ConfigurationProperty("LogToFile", DefaultValue = false)]
        public bool LogToFile
        {
            get
            {
                // Defaults to false, so no file appender is created unless this is enabled.
                return (bool)this["LogToFile"];
            }

            set
            {
                this["LogToFile"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the log file directory to log to
        /// </summary>
        [ConfigurationProperty("LogFileDirectory")]
        public string LogFileDirectory
        {
            get
            {
                // No default; a blank or non-existent directory makes the file appenders use their
                // relative default file names.
                return (string)this["LogFileDirectory"];
            }

            set
            {
                this["LogFileDirectory"] = value;
            }
        }
    }
}
