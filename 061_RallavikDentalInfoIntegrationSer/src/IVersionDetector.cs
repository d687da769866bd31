using System;

namespace Rallavik.DentalInfoIntegration.Server
{
    /// <summary>
    /// Interface for version detecting instances
    /// </summary>
    interface IVersionDetector
    {
        /// <summary>
        /// Returns the version read from the executable file at the given path.
        /// </summary>
        Version GetVersion(string executablePath);
    }
}
