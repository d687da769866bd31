/*
 * Builds a log4net debug appender, which sends events to the System.Diagnostics debug output. It
 * uses the caller's layout and a Debug threshold, adds one accepting level filter each for Error,
 * Warn, Info and Debug, and activates everything before returning.
 */
using log4net.Appender;
using log4net.Core;
using log4net.Filter;
using log4net.Layout;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Factory for debug appenders
    /// </summary>
    public static class DebugAppenderFactory
    {
        /// <summary>
        /// Creates a debug appender
        /// </summary>
        /// <param name="layout">Desired debug file layout</param>
        /// <returns>A configured debug appender</returns>
        public static IAppender CreateDebugAppender(ILayout layout)
        {
            var appender = new DebugAppender
                               {
                                   Name = "Debug appender",
                                   Layout = layout
                               };

            // A match accepts the event at once. A level that does not match falls through as
            // neutral, and log4net writes events left neutral, so the threshold alone decides what
            // is dropped.
            LevelMatchFilter errorFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Error },
                warnFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Warn },
                infoFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Info },
                debugFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Debug };

            appender.Threshold = Level.Debug;

            debugFilter.ActivateOptions();
            infoFilter.ActivateOptions();
            errorFilter.ActivateOptions();
            warnFilter.ActivateOptions();

            appender.AddFilter(errorFilter);
            appender.AddFilter(warnFilter);
            appender.AddFilter(infoFilter);
            appender.AddFilter(debugFilter);

            // Activated after the threshold and filters are in place.
            appender.ActivateOptions();

            return appender;
        }
    }
}
