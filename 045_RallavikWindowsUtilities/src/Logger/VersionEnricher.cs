/*
 * Serilog enricher that stamps each log event with the library version.
 */
using Serilog;
using Serilog.Core;
using Serilog.Events;

namespace Rallavik.Windows.Utilities.Logger
{
    public class VersionEnricher : ILogEventEnricher
    {
        public void Enrich(LogEvent logEvent, ILogEventPropertyFactory propertyFactory)
        {
            // The version is recomputed for each event, and an existing Version property is left
            // unchanged.
            logEvent.AddPropertyIfAbsent(propertyFactory.CreateProperty("Version", VersionService.Version.ToString(), false));
        }
    }
}
