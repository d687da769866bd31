/*
 * Declares the members a data synchronizer must expose: settable flags and a uint month count, two
 * cache-clearing methods, a Sync call returning a bool, and a sync that starts from one TimeSlot.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.Backend {
    public interface IDataSynchronizer {
        bool ForceOnlineUpdateOnNextSync { get; set; }
        bool ForceResync { get; set; }
        uint MonthsToSync { get; set; }
        bool ScheduleSync { get; set; }

        [Obsolete("Does not seem to be referenced. Crosscheck with earlier version to see if it can be safely removed.")]
        void ClearDatabaseCache();
        [Obsolete("Does not seem to be referenced. Crosscheck with earlier version to see if it can be safely removed.")]
        void ClearTimeSlotCache();
        /// <summary>
        /// Callers that omit the argument get false, since it has a default value.
        /// </summary>
        bool Sync(bool forceSyncOnlineDatabase = false);
        void SyncFromTimeSlot(TimeSlot timeSlot);
    }
}
