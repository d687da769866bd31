using System;

namespace Rallavik.Online.OnlineBooking.Utility
{
    /// <summary>
    /// Splits at the first '-', so the number part cannot contain '-', while the GUID part may keep
    /// its own hyphens.
    /// </summary>
    public static class BookingIdParser
    {
        /// <summary>
        /// Extract the offline databaseID from the Online bookingID.
        /// 
        /// Used by online to check in a correct appointment / waiting list entry.
        /// </summary>
        /// <param name="bookingOnlineID">Booking id in format 'offline-database-id' 'online-booking-id'</param>
        /// <returns>Offline database id</returns>
        public static int GetBookingOfflineId(string bookingOnlineID)
        {
            // Without a '-', separator is -1 and Substring throws ArgumentOutOfRangeException.
            var separator = bookingOnlineID.IndexOf('-');
            var databaseIDStr = bookingOnlineID.Substring(0, separator);
            return int.Parse(databaseIDStr);
        }

        /// <summary>
        /// Extract the Online bookingId from the Online bookingID.
        /// 
        /// Used by online to check in a correct appointment / waiting list entry.
        /// </summary>
        /// <param name="bookingOnlineID">Booking id in format 'offline-database-id' '/online-acuity-id'</param>
        /// <returns>Online acuity id</returns>
        public static Guid GetDatabaseId(string bookingOnlineID)
        {
            // Without a '-', separator + 1 is 0, so the whole string is tried as a GUID.
            var separator = bookingOnlineID.IndexOf('-');
            var acuityIDStr = bookingOnlineID.Substring(separator + 1);
            Guid.TryParse(acuityIDStr, out var acuityID);//Invalid or empty string will give empty guid value, which should be detectable by the API later on
            return acuityID;
        }

        /// <summary>
        /// Applies the same rules as the two methods above in one pass. For example, "42-" followed
        /// by a GUID gives (42, that GUID).
        /// </summary>
        public static (int offlineID, Guid acuityID) ParseBookingOnlineId(string bookingOnlineID)
        {
            var separator = bookingOnlineID.IndexOf('-');
            var databaseIDStr = bookingOnlineID.Substring(0, separator);
            var acuityIDStr = bookingOnlineID.Substring(separator + 1);
            var databaseID = int.Parse(databaseIDStr);
            Guid.TryParse(acuityIDStr, out var acuityID);//Invalid or empty string will give empty guid value, which should be detectable by the API later on
            return (databaseID, acuityID);
        }
    }
}
