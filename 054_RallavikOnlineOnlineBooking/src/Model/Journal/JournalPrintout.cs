/*
 * Carries a journal printout for a date range whose two ends are nullable, with starting and
 * ending balances and its rows; the members have no Order, so data contract serialization writes
 * them alphabetically.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    [DataContract]
    public class JournalPrintout
    {
        [DataMember]
        public DateTime? FromDate { get; set; }

        [DataMember]
        public DateTime? ToDate { get; set; }

        [DataMember]
        public decimal StartingBalance { get; set; }

        [DataMember]
        public decimal EndingBalance { get; set; }
        
        [DataMember]
        public IEnumerable<JournalPrintoutRow> RecordEntries { get; set; }
    }
}
