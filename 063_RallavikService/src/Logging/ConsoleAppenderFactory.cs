/*
 * Builds a ready-to-use log4net colored console appender. It takes the caller's layout, sets a
 * Debug threshold, adds one accepting level filter each for Error, Warn, Info and Debug, maps each
 * of those levels to a console color, and activates every part before returning. The caller gets
 * the appender already activated and only has to attach it to a repository.
 */
using log4net.Appender;
using log4net.Core;
using log4net.Filter;
using log4net.Layout;

namespace Rallavik.Service.Logging
{
    /// <summary>
    /// Factory for console appenders
    /// </summary>
    public static class ConsoleAppenderFactory
    {
        /// <summary>
        /// Creates a console appender
        /// </summary>
        /// <param name="layout">Desired File layout</param>
        /// <returns>A configured console appender</returns>
        public static IAppender CreateConsoleAppender(ILayout layout)
        {
            var appender = new ColoredConsoleAppender
               {
                  Name = "Console appender",
                  Layout = layout
               };

            // Each filter accepts only its own level and is neutral on the rest. log4net writes an
            // event that the whole chain leaves neutral, so other levels at or above the
            // threshold, such as Fatal, still pass.
            LevelMatchFilter errorFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Error },
                warnFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Warn },
                infoFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Info },
                debugFilter = new LevelMatchFilter { AcceptOnMatch = true, LevelToMatch = Level.Debug };

            // The threshold is checked before the filter chain, so events below Debug are dropped
            // here and never reach the filters.
            appender.Threshold = Level.Debug;

            debugFilter.ActivateOptions();
            infoFilter.ActivateOptions();
            errorFilter.ActivateOptions();
            warnFilter.ActivateOptions();

            appender.AddFilter(errorFilter);
            appender.AddFilter(warnFilter);
            appender.AddFilter(infoFilter);
            appender.AddFilter(debugFilter);

            // Debug is green, Info white, Warn yellow and Error red. A level with no mapping is
            // written in the console's default colors.
            var debugColorMapping = new ColoredConsoleAppender.LevelColors
                          {
                              Level = Level.Debug,
                              ForeColor = ColoredConsoleAppender.Colors.Green
                          };
            debugColorMapping.ActivateOptions();
            appender.AddMapping(debugColorMapping);

            var infoColorMapping = new ColoredConsoleAppender.LevelColors
                                       {
                                           Level = Level.Info,
                                           ForeColor = ColoredConsoleAppender.Colors.White
                                       };
            infoColorMapping.ActivateOptions();
            appender.AddMapping(infoColorMapping);

            var warnColorMapping = new ColoredConsoleAppender.LevelColors
                          {
                              Level = Level.Warn,
                              ForeColor = ColoredConsoleAppender.Colors.Yellow
                          };
            warnColorMapping.ActivateOptions();
            appender.AddMapping(warnColorMapping);

            var errorColorMapping = new ColoredConsoleAppender.LevelColors
                          {
                              Level = Level.Error,
                              ForeColor = ColoredConsoleAppender.Colors.Red
                          };
            errorColorMapping.ActivateOptions();
            appender.AddMapping(errorColorMapping);

            debugColorMapping.ActivateOptions();
            infoColorMapping.ActivateOptions();
            warnColorMapping.ActivateOptions();
            errorColorMapping.ActivateOptions();

            // The appender is activated only after all mappings are added, so that it builds its
            // level-to-color lookup from them.
            appender.ActivateOptions();

            return appender;
        }
    }
}
