using log4net.Appender;
using log4net.Core;
using log4net.Layout;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Factory for event log appenders
    /// </summary>
    public static class EventLogAppenderFactory
    {
        /// <summary>
        /// Creates an Event log appender
        /// </summary>
        /// <param name="messageLayout">The layout to use for single line messages</param>
        /// <returns>A configured event log appender</returns>
        public static IAppender CreateInstance(ILayout messageLayout)
        {
            // Writing to the event log under this source name can fail if the source is not
            // registered and the account cannot create it.
            var appender = new EventLogAppender { ApplicationName = "Opus Service" };

            appender.Layout = messageLayout;
            appender.Name = "Opus Service Eventlog logger";
            // Only Info and above reach the event log; Debug output stays in the console, debugger
            // and file logs.
            appender.Threshold = Level.Info;
            appender.LogName = "Application";
            appender.ActivateOptions();

            return appender;
        }
    }
}
