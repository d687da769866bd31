namespace Rallavik.Online.OnlineBooking.Backend
{
    public static class MinimumRallavikDatabaseVersion
    {
        /// <summary>
        /// Get the minimum major version the Booking Engine on the clinic will support
        /// </summary>
        public static int MinimumMajorVersion { get { return 7; } }

        /// <summary>
        /// This is the patch version required to make sure the service will handle the first service run and try to upgrade SP
        /// </summary>
        public static int MinimumServiceRunUpdate { get { return 2562; } }

        public static int ClinicApiConfigurationUpdate { get { return 2562; } }

        public static int LastSupportedFreeTimesSpDatabaseVersion { get { return 2729; } }
    }
}
