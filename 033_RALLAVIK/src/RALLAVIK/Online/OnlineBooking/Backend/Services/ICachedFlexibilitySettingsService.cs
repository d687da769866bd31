using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Provides access to cached <see cref="FlexibilitySettings"/>. Refreshes cached value in specified intervals.
    /// </summary>
    public interface ICachedFlexibilitySettingsService
    {
        /// <summary>
        /// Gets flexibility settings.
        /// </summary>
        FlexibilitySettings FlexibilitySettings { get; }

        /// <summary>
        /// Raised after the cached settings are refreshed, with the new values.
        /// </summary>
        event EventHandler<FlexibilitySettings> OnFlexibilitySettingsRefreshed;
    }
}
