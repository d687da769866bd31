/*
 * A payment that a journal entry records: the paid amount and its transfers, by integer id.
 */
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class Payment : IEntity<int>
    {
        public int Id { get; set; }
        public IEnumerable<Transfer> Transfers { get; set; }
        public int PaymentJournalEntryId { get; set; }
        public decimal PaidAmount { get; set; }
    }
}
