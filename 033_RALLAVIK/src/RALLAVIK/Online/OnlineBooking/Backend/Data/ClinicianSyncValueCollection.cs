/*
 * Keeps a byte-array sync value for each clinician ID, together with the latest timestamp
 * received, and merges in newer collections.
 */
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public class ClinicianSyncValueCollection
    {
        byte[] _latestTimestamp;

        private readonly Dictionary<int, byte[]> _clinicianSyncValues = new Dictionary<int, byte[]>();
        public byte[] HighestTimeStamp
        {
            get { return _latestTimestamp; }
        }

        /// <summary>
        /// Lazy iterator: entries are merged only as the result is enumerated, each key is yielded
        /// after its value is stored, and the timestamp is copied only once enumeration finishes.
        /// </summary>
        public IEnumerable<int> Update(ClinicianSyncValueCollection otherCollection)
        {
            foreach (var otherSyncValue in otherCollection._clinicianSyncValues)
            {
                if (_clinicianSyncValues.ContainsKey(otherSyncValue.Key))
                {
                    _clinicianSyncValues[otherSyncValue.Key] = otherSyncValue.Value;
                }
                else
                {
                    _clinicianSyncValues.Add(otherSyncValue.Key, otherSyncValue.Value);
                }
                yield return otherSyncValue.Key;
            }
            _latestTimestamp = otherCollection._latestTimestamp;
        }

        public void ResetClinician(int clinicianId)
        {
            if (_clinicianSyncValues.ContainsKey(clinicianId))
            {
                _clinicianSyncValues.Remove(clinicianId);
            }
            // Any earlier value is dropped and replaced by { 1 }, whether or not the ID was
            // present.
            _clinicianSyncValues.Add(clinicianId, new byte[] { 1 });
        }
    }
}
