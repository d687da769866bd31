using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// The time slots added and removed between two snapshots of one database's free times, as
    /// TimeSlotDiffV2 does for timeslot batches; what the time-slot sync uploads.
    /// </summary>
    [DataContract]
    public class TimeSlotDiff
    {
        public TimeSlotDiff()
        {
        }

        /// <summary>
        /// Builds the added and removed slot sets between two snapshots of one database. Slots
        /// ending before startFrom are ignored on both sides, so expired times never show up as
        /// changes.
        /// </summary>
        public static TimeSlotDiff Compare(Guid rallavikDatabaseID,
            IEnumerable<TimeSlot> oldSlots,
            IEnumerable<TimeSlot> newSlots,
            DateTime? startFrom = null)
        {

            TimeSlotDiff CreateEmptyDiff(Guid rallavikDatabaseId)
            {
                return new TimeSlotDiff(rallavikDatabaseId)
                {
                    HasChanges = false,
                    Removed = new TimeSlot[] { },
                    Added = new TimeSlot[] { },
                };
            }


            // With no start given, the cutoff is early enough that effectively every batch is
            // kept.
            if (startFrom == null)
                startFrom = new DateTime(2000, 1, 1);

            var oldTimeslots = (oldSlots ?? new TimeSlot[] { }).Where(os => os.End >= startFrom).ToArray();
            var newTimeslots = (newSlots ?? new TimeSlot[] { }).Where(os => os.End >= startFrom).ToArray();
            // Throws if any kept slot belongs to another database, so one diff never mixes
            // databases. Slots already filtered out by date are not checked.
            if (oldSlots != null && oldTimeslots.Any(o => o.RallavikDatabaseID != rallavikDatabaseID))
                throw new CoreException("TimeSlot has mismatching rallavik database ID");
            if (newSlots != null && newTimeslots.Any(o => o.RallavikDatabaseID != rallavikDatabaseID))
                throw new CoreException("TimeSlot has mismatching rallavik database ID");

            // Null on both sides gives an empty diff; null on only one side counts as empty, so
            // every batch on the other side becomes added or removed.
            if (oldSlots == null && newSlots == null)
                return CreateEmptyDiff(rallavikDatabaseID);

            var timeslotDiff = new TimeSlotDiff(rallavikDatabaseID);

            CompareTimeSlots(oldTimeslots, newTimeslots, timeslotDiff);
            CheckForChanges(timeslotDiff);

            return timeslotDiff;
        }

        private static void CheckForChanges(TimeSlotDiff diff)
        {
            diff.HasChanges = diff.HasChanges || diff.Removed.Any();
            diff.HasChanges = diff.HasChanges || diff.Added.Any();
        }

        /// <summary>
        /// Except relies on the slot type's equality and also drops duplicates within one side.
        /// Results are cloned so the diff shares no objects with the inputs.
        /// </summary>
        private static void CompareTimeSlots(TimeSlot[] oldSlots, TimeSlot[] newSlots,
            TimeSlotDiff diff)
        {
            diff.Added = CreateClone(newSlots.Except(oldSlots));
            diff.Removed = CreateClone(oldSlots.Except(newSlots));
        }

        private static T[] CreateClone<T>(System.Collections.Generic.IEnumerable<T> valuesToClone) where T : ICloneable<T>
        {
            return valuesToClone.Select(value => value.Clone()).Select(dummy => dummy).ToArray();
        }

        private TimeSlotDiff(Guid rallavikDatabaseID)
        {
            RallavikDatabaseID = rallavikDatabaseID;
            HasChanges = false;
            Removed = System.Array.Empty<TimeSlot>();
            Added = System.Array.Empty<TimeSlot>();
        }

        [DataMember]
        public bool HasChanges { get; private set; }

        [DataMember]
        public Guid RallavikDatabaseID { get; private set; }
        [DataMember]
        public TimeSlot[] Removed { get; private set; }
        [DataMember]
        public TimeSlot[] Added { get; private set; }

        #region dividing

        public static TimeSlotDiff[] Divide(TimeSlotDiff timeslotDiff, int maxTimeSlots)
        {
            // Splits a large diff into parts holding at most maxTimeSlots entries each. Example: 5
            // removed, 3 added and a limit of 4 give removed parts of 4 and 1, then one added part
            // of 3.
            if (timeslotDiff.Added.Length + timeslotDiff.Removed.Length <= maxTimeSlots)
                return new[] { timeslotDiff };

            var fractions = new System.Collections.Generic.List<TimeSlotDiff>();
            int removed = 0;
            int added = 0;

            // All removal parts come before addition parts, so applying the parts in order removes
            // before it adds. maxTimeSlots must be positive, or no progress is made and the loop
            // never ends.
            while (removed < timeslotDiff.Removed.Length)
            {
                var fractionRemoved =
                    timeslotDiff.Removed
                        .Skip(removed)
                        .Take(maxTimeSlots);

                // Counting the lazy query evaluates it once here and again in ToArray below.
                removed += fractionRemoved.Count();
                var dividedDiff = new TimeSlotDiff
                {
                    Added = new TimeSlot[0],
                    Removed = fractionRemoved.ToArray(),
                    HasChanges = true,
                    RallavikDatabaseID = timeslotDiff.RallavikDatabaseID
                };
                fractions.Add(dividedDiff);
            }

            while (added < timeslotDiff.Added.Length)
            {
                var fractionAdded =
                    timeslotDiff.Added
                        .Skip(added)
                        .Take(maxTimeSlots);

                added += fractionAdded.Count();
                var dividedDiff = new TimeSlotDiff
                {
                    Added = fractionAdded.ToArray(),
                    Removed = System.Array.Empty<TimeSlot>(),
                    HasChanges = true,
                    RallavikDatabaseID = timeslotDiff.RallavikDatabaseID
                };
                fractions.Add(dividedDiff);
            }

            return fractions.ToArray();
        }

        #endregion
    }
}
