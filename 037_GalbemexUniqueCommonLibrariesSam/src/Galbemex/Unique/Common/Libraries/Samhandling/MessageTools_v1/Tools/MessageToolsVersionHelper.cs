using System;
using System.Reflection;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    /// <summary>
    /// Provides information about version
    /// </summary>
    public static class MessageToolsVersionHelper
    {
        /// <summary>
        /// Gets build time of dll
        /// </summary>
        /// <returns>number of seconds since 2000-01-01 given by the build and revision numbers</returns>
        public static int GetBuildTime()
        {
            Version assemblyVersion = Assembly.GetExecutingAssembly().GetName().Version;

            // Build is read as days since 2000-01-01 and Revision as two-second steps, e.g. build
            // 100 and revision 30 gives 100*86400+60 = 8640060 seconds.
            int days = assemblyVersion.Build;                       
            int seconds = assemblyVersion.Revision * 2;            

            DateTime tweakDate = new DateTime(2000, 1, 1, 0, 0, 0);
            DateTime realTime = tweakDate.AddDays(days).AddSeconds(seconds);

            // The result only depends on build and revision; the date arithmetic round-trips to
            // the same seconds.
            TimeSpan diff = realTime - tweakDate;

            return (int)diff.TotalSeconds;
        }
    }
}
