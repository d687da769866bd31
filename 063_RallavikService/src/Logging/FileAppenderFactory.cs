/*
 * Creates log4net rolling file appenders for the main service log and a separate Kpr log, each
 * rolling by date and size and accepting every level. When the caller passes a folder that exists,
 * the file goes there under a name stamped with the local date. Otherwise a fixed relative file
 * name is used.
 */
using System;
using System.IO;
using log4net.Appender;
using log4net.Core;
using log4net.Layout;
using log4net.Util;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Factory for file appenders
    /// </summary>
    public class FileAppenderFactory
    {
        /// <summary>
        /// {0} receives the local date formatted as yyyy-MM-dd.
        /// </summary>
        private const string OpusServiceLogfileNameTemplate = "Opus.Service.Log_{0}.log";
        private const string KprLogfileNameTemplate = "Opus.Kpr.Log_{0}.log";

        /// <summary>
        /// Creates a file appender
        /// </summary>
        /// <param name="layout">Desired File layout</param>
        /// <param name="logfileFolder">Desired log file folder</param>
        /// <returns>A configured file appender</returns>
        internal static IAppender CreateFileAppender(PatternLayout layout, string logfileFolder = null)
        {
            // PatternString's ConversionPattern returns the pattern text itself, so the default is
            // a bare relative file name. With StaticLogFileName false, log4net adds the roll
            // suffixes to this name, and PreserveLogFileNameExtension places them before the .log
            // extension.
            var appender = new RollingFileAppender
                {
                    File = new PatternString("Opus.Service.log").ConversionPattern,
                    Layout = layout,
                    Name = "Opus Service file log",
                    RollingStyle = RollingFileAppender.RollingMode.Composite,
                    Threshold = Level.All,
                    StaticLogFileName = false,
                    PreserveLogFileNameExtension = true,
                };

            // A blank or non-existent folder is not reported here; the appender simply keeps the
            // default relative name.
            if (!string.IsNullOrWhiteSpace(logfileFolder) && Directory.Exists(logfileFolder))
            {
                appender.File = Path.Combine(logfileFolder, GenerateLogFileName());
            }

            appender.ActivateOptions();

            return appender;
        }

        internal static IAppender CreateKprFileAppender(PatternLayout layout, string logfileFolder = null)
        {
            var appender = new RollingFileAppender
            {
                File = new PatternString("Opus.Kpr.log").ConversionPattern,
                Layout = layout,
                Name = "Kpr file log",
                RollingStyle = RollingFileAppender.RollingMode.Composite,
                Threshold = Level.All,
                StaticLogFileName = false,
                PreserveLogFileNameExtension = true,
            };

            if (!string.IsNullOrWhiteSpace(logfileFolder) && Directory.Exists(logfileFolder))
            {
                appender.File = Path.Combine(logfileFolder, GenerateKprLogFileName());
            }

            appender.ActivateOptions();

            return appender;
        }

        /// <summary>
        /// DateTime.Now is read once, when the appender is built, so the stamp in the base name is
        /// the local date at setup, not at each write.
        /// </summary>
        private static string GenerateLogFileName()
        {
            return string.Format(
                OpusServiceLogfileNameTemplate,
                DateTime.Now.ToString("yyyy-MM-dd"));
        }

        private static string GenerateKprLogFileName()
        {
            return string.Format(
                KprLogfileNameTemplate,
                DateTime.Now.ToString("yyyy-MM-dd"));
        }
    }
}
