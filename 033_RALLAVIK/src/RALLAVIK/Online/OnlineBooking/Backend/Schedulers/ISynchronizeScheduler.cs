using System;

namespace Rallavik.Online.OnlineBooking.Backend.Schedulers
{
    /// <summary>
    /// Interface for a scheduler.
    /// </summary>
    public interface ISynchronizeScheduler : IDisposable
    {
        /// <summary>
        /// Synchronizes the bookings.
        /// </summary>
        /// <param name="syncOnlyScheduled">Determines if only scheduled bookings should be synchronized.</param>
        void SyncAll(bool syncOnlyScheduled = false);
        
        /// <summary>
        /// Synchronizes bookings for database.
        /// </summary>
        /// <param name="opusdatabaseID">Database ID for booking synchronization.</param>
        void Sync(Guid opusdatabaseID);
    }
}
