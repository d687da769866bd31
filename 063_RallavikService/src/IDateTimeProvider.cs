using System;

namespace Rallavik.Service
{
    /// <summary>
    /// Provides access to the current date and time.
    /// </summary>
    public interface IDateTimeProvider
    {
        /// <summary>
        /// Gets the current date and time on the local system.
        /// </summary>
        DateTime Now { get; }
    }
}
