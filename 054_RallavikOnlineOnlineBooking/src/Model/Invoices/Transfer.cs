/*
 * Moves an amount from a payment record to a paid record.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class Transfer
    {
        public int Id { get; set; }
        public decimal Amount { get; set; }
        public int PaymentRecordId { get; set; }
        public int PaidRecordId { get; set; }
    }
}
