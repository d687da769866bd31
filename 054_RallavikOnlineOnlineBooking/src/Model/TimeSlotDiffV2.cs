/*
 * Computes which available-timeslot batches for one database were added or removed between two
 * snapshots, and splits a large diff into size-bounded pieces. Compare filters both snapshots by
 * end time, checks that every kept batch belongs to the given database, takes set differences in
 * both directions and clones the results. Divide then chunks Removed and Added separately so that
 * each piece stays within a size limit.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class TimeSlotDiffV2
    {
        public TimeSlotDiffV2()
        {
        }

        public static TimeSlotDiffV2 Compare(Guid rallavikDatabaseID,
            IEnumerable<AvailableTimeslotBatch> oldSlots,
            IEnumerable<AvailableTimeslotBatch> newSlots,
            DateTime? startFrom = null)
        {

            // Used when both inputs are null: HasChanges is false and both arrays are empty.
            TimeSlotDiffV2 CreateEmptyDiff(Guid rallavikDatabaseId)
            {
                return new TimeSlotDiffV2(rallavikDatabaseId)
                {
                    HasChanges = false,
                    Removed = new AvailableTimeslotBatch[] { },
                    Added = new AvailableTimeslotBatch[] { },
                };
            }


            // With no start given, the cutoff is 2000-01-01, so only batches ending before that
            // date are dropped.
            if (startFrom == null)
                startFrom = new DateTime(2000, 1, 1);

            // A null snapshot counts as empty, so when old is null every filtered new batch ends
            // up in Added.
            var oldTimeslots = (oldSlots ?? new AvailableTimeslotBatch[] { }).Where(os => os.End >= startFrom).ToArray();
            var newTimeslots = (newSlots ?? new AvailableTimeslotBatch[] { }).Where(os => os.End >= startFrom).ToArray();
            // Only batches kept by the cutoff are checked, so a foreign batch that ends earlier is
            // dropped without throwing.
            if (oldSlots != null && oldTimeslots.Any(o => o.RallavikDatabaseID != rallavikDatabaseID))
                throw new CoreException("TimeSlot has mismatching rallavik database ID");
            if (newSlots != null && newTimeslots.Any(o => o.RallavikDatabaseID != rallavikDatabaseID))
                throw new CoreException("TimeSlot has mismatching rallavik database ID");

            if (oldSlots == null && newSlots == null)
                return CreateEmptyDiff(rallavikDatabaseID);

            var timeslotDiff = new TimeSlotDiffV2(rallavikDatabaseID);

            // Must run before CheckForChanges, which reads the arrays this fills.
            CompareTimeSlots(oldTimeslots, newTimeslots, timeslotDiff);
            CheckForChanges(timeslotDiff);

            return timeslotDiff;
        }

        private static void CheckForChanges(TimeSlotDiffV2 diff)
        {
            diff.HasChanges = diff.HasChanges || diff.Removed.Any();
            diff.HasChanges = diff.HasChanges || diff.Added.Any();
        }

        /// <summary>
        /// Except uses the batches' own equality and returns distinct items: old {A,B} and new
        /// {B,C} give Added {C} and Removed {A}, and duplicates within a snapshot collapse to one.
        /// </summary>
        private static void CompareTimeSlots(AvailableTimeslotBatch[] oldSlots, AvailableTimeslotBatch[] newSlots,
            TimeSlotDiffV2 diff)
        {
            diff.Added = CreateClone(newSlots.Except(oldSlots));
            diff.Removed = CreateClone(oldSlots.Except(newSlots));
        }

        /// <summary>
        /// Clones each item so the diff holds copies that are independent of the caller's
        /// snapshots.
        /// </summary>
        private static T[] CreateClone<T>(System.Collections.Generic.IEnumerable<T> valuesToClone) where T : ICloneable<T>
        {
            return valuesToClone.Select(value => value.Clone()).Select(dummy => dummy).ToArray();
        }

        /// <summary>
        /// Starts with empty arrays rather than null, so Compare's result has usable Added and
        /// Removed arrays.
        /// </summary>
        private TimeSlotDiffV2(Guid rallavikDatabaseID)
        {
            RallavikDatabaseID = rallavikDatabaseID;
            HasChanges = false;
            Removed = System.Array.Empty<AvailableTimeslotBatch>();
            Added = System.Array.Empty<AvailableTimeslotBatch>();
        }

        [DataMember]
        public bool HasChanges { get; private set; }

        [DataMember]
        public Guid RallavikDatabaseID { get; private set; }
        [DataMember]
        public AvailableTimeslotBatch[] Removed { get; private set; }
        [DataMember]
        public AvailableTimeslotBatch[] Added { get; private set; }

        #region dividing

        /// <summary>
        /// Returns the same instance alone when Added and Removed together fit the limit. Otherwise
        /// each piece holds only removals or only additions, with removals first. For example, 5
        /// removed, 3 added and a limit of 4 give pieces of 4 removed, 1 removed, then 3 added.
        /// </summary>
        public static TimeSlotDiffV2[] Divide(TimeSlotDiffV2 timeslotDiff, int maxTimeSlots)
        {
            if (timeslotDiff.Added.Length + timeslotDiff.Removed.Length <= maxTimeSlots)
                return new[] { timeslotDiff };

            var fractions = new System.Collections.Generic.List<TimeSlotDiffV2>();
            int removed = 0;
            int added = 0;

            while (removed < timeslotDiff.Removed.Length)
            {
                var fractionRemoved =
                    timeslotDiff.Removed
                        .Skip(removed)
                        .Take(maxTimeSlots);

                // Skip received the old offset when the query was built, so advancing removed
                // before ToArray does not shift this chunk; each pass advances by at most
                // maxTimeSlots, so the limit must be positive for the loop to advance.
                removed += fractionRemoved.Count();
                // Pieces reuse the original batch objects inside new arrays, and each piece is
                // marked as having changes.
                var dividedDiff = new TimeSlotDiffV2
                {
                    Added = new AvailableTimeslotBatch[0],
                    Removed = fractionRemoved.ToArray(),
                    HasChanges = true,
                    RallavikDatabaseID = timeslotDiff.RallavikDatabaseID
                };
                fractions.Add(dividedDiff);
            }

            // Chunks additions the same way, after all removal pieces.
            while (added < timeslotDiff.Added.Length)
            {
                var fractionAdded =
                    timeslotDiff.Added
                        .Skip(added)
                        .Take(maxTimeSlots);

                added += fractionAdded.Count();
                var dividedDiff = new TimeSlotDiffV2
                {
                    Added = fractionAdded.ToArray(),
                    Removed = System.Array.Empty<AvailableTimeslotBatch>(),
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
