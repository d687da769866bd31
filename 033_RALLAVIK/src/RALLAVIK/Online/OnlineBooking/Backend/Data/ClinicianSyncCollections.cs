/*
 * Keeps sync state for each clinician, keyed by clinician ID, plus the highest timestamp seen
 * across all entries. Each entry holds a work-period count and a byte-array timestamp. AddValues
 * loads entries, and Update merges another collection in and reports which IDs changed.
 * ResetClinician clears one entry so that the next Update counts any incoming stamp and any
 * nonzero count as a change. Stamps are ordered by CompareByteArrays, which reads equal-length
 * arrays as unsigned numbers with the first byte most significant.
 */
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public class ClinicianSyncValueCollection
    {
        /// <summary>
        /// Dictionary.Add throws on an ID already present, so each ID can be loaded only once. The
        /// running highest stamp starts from the first entry and moves only to a strictly greater
        /// one.
        /// </summary>
        public void AddValues(ClinicianSyncValues[] values)
        {
            foreach (var v in values)
            {
                _container.Add(v.ID, v);
                if (_highestTimestamp.Length == 0)
                {
                    _highestTimestamp = v.HighestTimeStamp;
                }
                if (CompareByteArrays(_highestTimestamp, v.HighestTimeStamp) == 1)
                {
                    _highestTimestamp = v.HighestTimeStamp;
                }
            }
        }

        /// <summary>
        /// Returns 1 when right is greater, so callers test == 1 for "the second stamp is newer".
        /// For example, {0,5} against {0,7} gives 1. Nulls or unequal lengths give 0, so such
        /// stamps never replace one another.
        /// </summary>
        public static int CompareByteArrays(byte[] left, byte[] right)
        {
            if (left == null || right == null)
            {
                return 0;
            }
            if (left.Length != right.Length)
            {
                return 0;
            }
            for (int i = 0; i < left.Length; i++)
            {
                if (left[i] > right[i])
                    return -1;
                if (left[i] < right[i])
                    return 1;
            }
            return 0;
        }

        public byte[] HighestTimeStamp
        {
            get { return _highestTimestamp; }
        }

        /// <summary>
        /// An empty stamp passes Update's storedEmpty check for any non-empty incoming stamp. The
        /// collection-wide highest stamp is not lowered here.
        /// </summary>
        public void ResetClinician(int clinicianId)
        {
            if (_container.ContainsKey(clinicianId))
            {
                _container[clinicianId].HighestTimeStamp = new byte[0];
                _container[clinicianId].WorkPeriodCount = 0;
            }
            else {
                _container.Add(clinicianId, new ClinicianSyncValues { HighestTimeStamp = new byte[0], ID = clinicianId, WorkPeriodCount = 0 });
            }
        }

        /// <summary>
        /// A null argument yields an empty list. An ID whose count and stamp both changed appears
        /// twice.
        /// </summary>
        internal List<int> Update(ClinicianSyncValueCollection collection)
        {
            List<int> changedClinicianIds = new List<int>();
            if (collection == null)
            {
                return changedClinicianIds;
            }

            foreach(var v in collection.Values)
            {
                ClinicianSyncValues value;
                if (!_container.TryGetValue(v.ID, out value))
                {
                    // The incoming object itself is stored, so both collections then share that
                    // instance.
                    value = v;
                    _container.Add(value.ID, value);
                    changedClinicianIds.Add(value.ID);
                }
                else
                {
                    if (v.WorkPeriodCount != value.WorkPeriodCount)
                    {
                        changedClinicianIds.Add(value.ID);
                        value.WorkPeriodCount = v.WorkPeriodCount;
                    }
                    // Only a newer stamp, or any stamp when none is stored, replaces the stored one;
                    // an older one is ignored.
                    bool storedEmpty = value.HighestTimeStamp != null && value.HighestTimeStamp.Length == 0
                        && v.HighestTimeStamp != null && v.HighestTimeStamp.Length > 0;
                    if (storedEmpty || CompareByteArrays(value.HighestTimeStamp, v.HighestTimeStamp) == 1)
                    {
                        changedClinicianIds.Add(value.ID);
                        value.HighestTimeStamp = v.HighestTimeStamp;
                    }
                }
                // Kept in step with each merged entry, the same way AddValues does it.
                if (_highestTimestamp.Length == 0)
                {
                    _highestTimestamp = value.HighestTimeStamp;
                }
                if (CompareByteArrays(_highestTimestamp, value.HighestTimeStamp) == 1)
                {
                    _highestTimestamp = value.HighestTimeStamp;
                }
            }

            return changedClinicianIds;
        }

        public ICollection<ClinicianSyncValues> Values
        {
            get { return _container.Values; }
        }

        private IDictionary<int, ClinicianSyncValues> _container = new Dictionary<int, ClinicianSyncValues>();
        private byte[] _highestTimestamp = new byte[0];
    }

    public class ClinicianSyncValues
    {
        public int ID { get; set; }
        public int WorkPeriodCount { get; set; }
        public byte[] HighestTimeStamp { get; set; }
    }
}
