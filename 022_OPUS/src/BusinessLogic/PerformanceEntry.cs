// For PerformanceLogger: one row of the PerformanceAudit table.
using System;

namespace OPUS.BusinessLogic
{
    internal class PerformanceEntry
    {
        public PerformanceEntry()
        {
            LoggedDate = DateTime.Now;
        }

        public string Feature { get; set; }
        public string MajorEvent { get; set; }
        public string MinorEvent { get; set; }
        public string CallSite { get; set; }
        public int EventId { get; set; }
        public int SeqenceNumber { get; set; }
        /// <summary>Milliseconds since the measurement started.</summary>
        public int ElapsedTime { get; set; }
        public DateTime LoggedDate { get; set; }
    }
}
