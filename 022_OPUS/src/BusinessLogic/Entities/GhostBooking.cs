/*
 * Holds a text value and a list of journal records that starts empty rather than null.
 */
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities
{
    public class GhostBooking
    {
        public string Test { get; set; }
        public List<JournalRecord> JournalRecords { get; set; }

        public GhostBooking()
        {
            JournalRecords = new List<JournalRecord>();
        }
    }
}
