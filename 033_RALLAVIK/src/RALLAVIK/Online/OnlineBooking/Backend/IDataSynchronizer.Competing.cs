/*
 * Contract that DataSynchronizer implements for database and time-slot sync, cache clearing and
 * the sync flags.
 */
using System;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend
{
    public interface IDataSynchronizer
    {
        /// <param name="forceSyncOnlineDatabase">Whether or not to force an update to the online Database</param>
        bool Sync(bool forceSyncOnlineDatabase = false);
        /// <summary>
        /// As implemented, returns true when the on-premise database version is below minVersion.
        /// </summary>
        bool CheckRallavikVersion(Version minVersion);
        bool ScheduleSync { get; set; }
        bool ForceResync { get; set; }
        bool ForceOnlineUpdateOnNextSync { get; set; }
        uint MonthsToSync { get; set; }
        void SyncFromTimeSlot(TimeSlot timeSlot);
        void ClearTimeSlotCache();
        void ClearDatabaseCache();
    }
}
