/*
 * Collects a day's preblock times per treatment id, keeping regular and allow-all preblocks in
 * separate dictionaries. After all Add calls, GetScheduledTime bundles treatments whose time lists
 * have the same sequence hash into one UsableTimeBatch. For example, treatments 5 and 7 that are
 * both offered on resource 1 at 09:00–10:00 end up in one batch with ids 5 and 7. Regular batches
 * come first, then allow-all batches, and each batch's times are sorted by start.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Model.AppointmentBookings
{
    public class MergedPreblocks
    {
        public Dictionary<int, IList<AvailableTime>> TreatmentTimes { get; set; } = new Dictionary<int, IList<AvailableTime>>();
        public Dictionary<int, IList<AvailableTime>> TreatmentTimesAllowAll { get; set; } = new Dictionary<int, IList<AvailableTime>>();

        public int BusinessId { get; set; }
        public int EmployeeId { get; set; }

        public void Add(IEnumerable<PreblockItem> preblocks)
        {
            foreach (var item in preblocks)
            {
                Add(item);
            }
        }

        public void Add(PreblockItem preblock)
        {
            if (preblock.AllowAllReschedule)
            {
                AddToDictionary(preblock, TreatmentTimesAllowAll);
            }
            else
            {
                AddToDictionary(preblock, TreatmentTimes);
            }
        }

        public IList<UsableTimeBatch> GetScheduledTime()
        {
            var sameUsableTimesMapping = new Dictionary<int, (IList<int>, IList<AvailableTime>)>();
            var allUsableTimeCollections = new List<UsableTimeBatch>();

            foreach (var item in TreatmentTimes)
            {
                // Treatments are grouped by the hash of their time list alone. The list stored for
                // a group is the one from the first treatment seen with that hash.
                var key = item.Value.GetSequenceHashCode();
                if (sameUsableTimesMapping.ContainsKey(key))
                {
                    sameUsableTimesMapping[key].Item1.Add(item.Key);
                }
                else
                {
                    sameUsableTimesMapping.Add(key, (new List<int> { item.Key }, item.Value));
                }
            }

            foreach (var item in sameUsableTimesMapping)
            {
                allUsableTimeCollections.Add(new UsableTimeBatch(item.Value.Item1, item.Value.Item2, false));
            }

            // The mapping is reused for the allow-all pass, so it must be emptied or regular and
            // allow-all treatments would share batches.
            sameUsableTimesMapping.Clear();
            foreach (var item in TreatmentTimesAllowAll)
            {
                var key = item.Value.GetSequenceHashCode();
                if (sameUsableTimesMapping.ContainsKey(key))
                {
                    sameUsableTimesMapping[key].Item1.Add(item.Key);
                }
                else
                {
                    sameUsableTimesMapping.Add(key, (new List<int> { item.Key }, item.Value));
                }
            }

            foreach (var item in sameUsableTimesMapping)
            {
                allUsableTimeCollections.Add(new UsableTimeBatch(item.Value.Item1, item.Value.Item2, true));
            }

            foreach (var usableTimeCollection in allUsableTimeCollections)
            {
                // Replaces the batch's list with a sorted copy, leaving the lists inside the
                // dictionaries in insertion order. Consumers rely on this order for the batch span
                // and the cursor walk.
                usableTimeCollection.UsableTimes = usableTimeCollection.UsableTimes.OrderBy(t => t.Range.From).ToList();
            }

            return allUsableTimeCollections;
        }

        /// <summary>
        /// For each treatment of the preblock, records one AvailableTime for the preblock's
        /// resource and range. An equal entry already present is skipped, so repeated preblocks add
        /// nothing. ResourceId.Value throws if the preblock has no resource id.
        /// </summary>
        private void AddToDictionary(PreblockItem preblock, Dictionary<int, IList<AvailableTime>> timeDictionary)
        {
            foreach (var treatment in preblock.Treatments)
            {
                if (timeDictionary.ContainsKey(treatment.Id))
                {
                    var time = new AvailableTime(preblock.ResourceId.Value, preblock.Range);
                    if (!timeDictionary[treatment.Id].Contains(time))
                    {
                        timeDictionary[treatment.Id].Add(time);
                    }
                }
                else
                {
                    timeDictionary.Add(treatment.Id, new List<AvailableTime> { new AvailableTime(preblock.ResourceId.Value, preblock.Range) });
                }
            }
        }
    }

    /// <summary>
    /// One set of treatments that share the same usable times and reschedule flag.
    /// </summary>
    public class UsableTimeBatch
    {
        public IList<int> TreatmentIds;
        public IList<AvailableTime> UsableTimes;
        public bool AllowAllReschedule;

        public UsableTimeBatch(IList<int> treatmentIds, IList<AvailableTime> usableTimes, bool allowAllReschedule)
        {
            TreatmentIds = treatmentIds;
            UsableTimes = usableTimes;
            AllowAllReschedule = allowAllReschedule;
        }

        /// <summary>
        /// Equal when treatment ids and usable times match element by element in order and the
        /// flags match; GetHashCode hashes the same three parts.
        /// </summary>
        public override bool Equals(object obj)
        {
            return obj is UsableTimeBatch item &&
                TreatmentIds.SequenceEqual(item.TreatmentIds) &&
                UsableTimes.SequenceEqual(item.UsableTimes) &&
                AllowAllReschedule == item.AllowAllReschedule;
        }

        public override int GetHashCode()
        {
            var hashCode = 341329424;
            hashCode = hashCode * -1521134295 + TreatmentIds.GetSequenceHashCode();
            hashCode = hashCode * -1521134295 + UsableTimes.GetSequenceHashCode();
            hashCode = hashCode * -1521134295 + AllowAllReschedule.GetHashCode();
            return hashCode;
        }
    }
}
