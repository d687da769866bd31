/*
 * Holds a journal printout: an optional date range, the starting and ending balances, and the row
 * records to print.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model.Journal.DTO
{
    public class JournalPrintoutDTO
    {
        public DateTime? FromDate { get; set; }
        public DateTime? ToDate { get; set; }
        public decimal StartingBalance { get; set; }
        public decimal EndingBalance { get; set; }
        public IEnumerable<JournalPrintoutRowDTO> Records { get; set; }
    }
}
