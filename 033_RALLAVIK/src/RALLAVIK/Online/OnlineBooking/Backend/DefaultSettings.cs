/*
 * Holds backend default constants.
 */
namespace Rallavik.Online.OnlineBooking.Backend {
    public static class DefaultSettings {
        /// <summary>
        /// Default number of months to sync, twelve; the u suffix keeps it unsigned.
        /// </summary>
        public const uint MonthsToSync = 12u;
    }
}
