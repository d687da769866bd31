using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using log4net;
using log4net.Appender;
using log4net.Config;
using log4net.Core;
using log4net.Layout;
using log4net.Repository.Hierarchy;
using log4net.Util;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// The log4net configurator
    /// </summary>
    public class Log4NetConfigurator
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Initializes a new instance of the <see cref="Log4NetConfigurator"/> class.
        /// </summary>
        public Log4NetConfigurator()
        {
            // A random id per configurator instance, available to layouts as a global "id"
            // property.
            GlobalContext.Properties["id"] = new Random().Next(0, int.MaxValue);
        }

        /// <summary>
        /// Initializes the log handling
        /// </summary>
        /// <param name="executableAssemblyName"> The name of the executable assembly. </param>
        public void Initialize(string executableAssemblyName)
        {
            var logConfiguration = ConfigurationSectionFetcher.GetSection<LogConfigurationSection>(executableAssemblyName);
            
            // If we fail to configure the logging, we must remove any existing appenders.
            LogManager.ResetConfiguration();

            // The same layout object is shared by every appender created below.
            var messageLayout = new PatternLayout("%-4d [%thread] %-5level %logger - %message%newline")
                        {
                            Header = new PatternString("Log file for Opus Service\r\n").ConversionPattern
                        };
            
            var defaultAppenders = new List<IAppender>();

            // Console and debugger output are added only when running interactively, not as a
            // service.
            if (Environment.UserInteractive)
            {
                defaultAppenders.Add(ConsoleAppenderFactory.CreateConsoleAppender(messageLayout));
                defaultAppenders.Add(DebugAppenderFactory.CreateDebugAppender(messageLayout));
            }

            defaultAppenders.Add(EventLogAppenderFactory.CreateInstance(messageLayout));

            bool loggingToFile = false;
            if (logConfiguration.LogFileConfiguration.LogToFile)
            {
                defaultAppenders.Add(FileAppenderFactory.CreateFileAppender(
                    messageLayout, 
                    logConfiguration.LogFileConfiguration.LogFileDirectory));
                
                loggingToFile = true;
            }
            
            // Email alerts are independent of file logging; Error and above are sent by mail.
            if (logConfiguration.EmailNotification.EnableEmailAlerts)
            {
                defaultAppenders.Add(MailAppenderFactory.CreateMailAppender(logConfiguration.EmailNotification, messageLayout));
            }

            // Activation comes after the appenders have been built with the layout and before
            // Configure starts using it.
            messageLayout.ActivateOptions();

            // All logs will automatically use the default settings now (plus whatever specific logger may decide to do)
            BasicConfigurator.Configure(defaultAppenders.ToArray());

            // Registered after BasicConfigurator so it is not cleared by the reset; non-additive,
            // so Opus.Kpr events go only to the Kpr file.
            if (logConfiguration.LogFileConfiguration.LogToFile)
            {
                // Setup kpr logging...
                IAppender kprFileAppender = FileAppenderFactory.CreateKprFileAppender(
                                                                                messageLayout,
                                                                                logConfiguration.LogFileConfiguration.LogFileDirectory);
                var kprLoggerRoot = (Logger)LogManager.GetLogger("Rallavik.Kpr").Logger;
                kprLoggerRoot.AddAppender(kprFileAppender);
                kprLoggerRoot.Additivity = false;
            }

            // Logged after configuration so the error reaches the event log and mail appenders
            // even when the folder cannot be written.
            if (loggingToFile && !AccountHasWritePermissions(logConfiguration.LogFileConfiguration.LogFileDirectory))
            {
                Logger.Error(
                    "Opus Service does not have write permission to the specified log file folder. Detailed log information will not be recorded.\r\n" +
                    "Make sure that the Logging to file is correctly configured in the configuration tool. The Windows account running the service " +
                    "needs to have read and write permissions to the specified folder to run properly.");
            }
        }

        /// <summary>
        /// Checks whether the windows account has write permissions to a directory by trying to write a file to it.
        /// </summary>
        /// <param name="folderName">The folder to check</param>
        /// <returns>True if the folder exists and the account has write permissions. False otherwise</returns>
        private static bool AccountHasWritePermissions(string folderName)
        {
            if (string.IsNullOrWhiteSpace(folderName) || !Directory.Exists(folderName))
            {
                return false;
            }

            // A GUID name keeps the probe from overwriting an existing file.
            var testFileName = Path.Combine(folderName, Guid.NewGuid().ToString());

            try
            {
                using (var fileStream = new FileStream(testFileName, FileMode.Create))
                {
                    using (TextWriter writer = new StreamWriter(fileStream))
                    {
                        writer.WriteLine("Test");
                        return true;
                    }
                }
            }
            catch (UnauthorizedAccessException)
            {
                // Only access errors mean false; other IO errors propagate to Initialize.
                return false;
            }
            finally
            {
                // Removes the probe whether the write succeeded or failed.
                if (File.Exists(testFileName))
                {
                    File.Delete(testFileName);
                }
            }
        }
    }
}
