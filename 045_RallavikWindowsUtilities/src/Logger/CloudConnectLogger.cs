/*
 * Builds one process-wide Serilog logger on the first call, and every later call returns that same
 * instance whatever arguments it passes.
 */
using System;
using Microsoft.Extensions.Configuration;
using Serilog;

namespace Rallavik.Windows.Utilities.Logger
{
    public class CloudConnectLogger
    {
        private static ILogger _logger;

        public static ILogger CreateInstance(string context, IConfiguration configuration)
        {
            if (_logger != null)
            {
                return _logger;
            }

            // The variable is set before the configuration is read, so configured values that
            // expand environment variables can refer to the storage folder.
            Environment.SetEnvironmentVariable("STORAGEFOLDER", CloudConnectApplication.StorageFolderName);

            // The console sink is always added alongside the configured sinks. Every event carries
            // Version, and Writer holds the first caller's context.
            _logger = new LoggerConfiguration()
                     .Enrich.With(new VersionEnricher())
                     .WriteTo.Console()
                     .ReadFrom.Configuration(configuration)
                     .CreateLogger()
                     .ForContext("Writer", context);

            return _logger;
        }
    }
}
