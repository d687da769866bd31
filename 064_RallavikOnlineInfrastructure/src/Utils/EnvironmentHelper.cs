/*
 * Provides two diagnostics: looking up the proxy that the default web proxy settings choose for a
 * URI, and writing the OS version, the user name and the current thread identity to the debug log.
 */
using System;
using System.Net;
using System.Reflection;
using System.Threading;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.Infrastructure.Utils
{
    public static class EnvironmentHelper
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        internal static string IsProxy(Uri pUri)
        {
            // The proxy result becomes a string, or null when it is null.
            var proxy = WebRequest.DefaultWebProxy.GetProxy(pUri);
            return proxy?.ToString();
        }

        public static void LogCurrentEnvironment()
        {
            var result = string.Format(
				@"
OPUS Environment Info
OSVersion: {0}
Username: {1}
Identity: {2}",
                Environment.OSVersion,
                Environment.UserName,
                Thread.CurrentPrincipal.Identity.Name);

            Logger.Debug(result, nameof(LogCurrentEnvironment));
        }
    }
}
