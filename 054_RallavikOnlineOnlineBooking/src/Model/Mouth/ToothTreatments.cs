/*
 * Wraps the journal printout rows that make up a set of tooth treatments.
 */
using Rallavik.Online.OnlineBooking.Model.Journal;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model.Mouth
{
    public class ToothTreatments
    {
        public IEnumerable<JournalPrintoutRow> Treatments { get; set; }
    }
}
