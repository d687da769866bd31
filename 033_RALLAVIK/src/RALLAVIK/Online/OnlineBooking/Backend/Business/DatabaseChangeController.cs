/*
 * Holds two process-wide FIFO queues, one of database IDs and one of time slots, that callers can
 * add to and drain. The fields are static, so every instance of each class shares the same queue.
 */
using System;
using System.Collections.Concurrent;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class DatabaseChangeController
    {
        #region Enqueue

        private static readonly ConcurrentQueue<Guid> DatabaseIDs = new ConcurrentQueue<Guid>();

        public void EnqueueChange(Guid dbid)
        {
            DatabaseIDs.Enqueue(dbid);
        }

        /// <summary>
        /// Removes and returns the oldest ID; when nothing is queued it returns false and dbid is
        /// Guid.Empty.
        /// </summary>
        public bool TryDequeue(out Guid dbid)
        {
            return DatabaseIDs.TryDequeue(out dbid);
        }

        #endregion
    }

    public class TimeSlotChangeController
    {
        #region Enqueue

        private static readonly ConcurrentQueue<Model.TimeSlot> TimeSlots = new ConcurrentQueue<Model.TimeSlot>();

        public void EnqueueChange(Model.TimeSlot slot)
        {
            TimeSlots.Enqueue(slot);
        }

        /// <summary>
        /// Returns false with slot left null when no change is waiting.
        /// </summary>
        public bool TryDequeue(out Model.TimeSlot slot)
        {
            return TimeSlots.TryDequeue(out slot);
        }

        #endregion
    }
}
