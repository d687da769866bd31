/*
 * Links an original patient id to a transfer payment id.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class TransferPayments
    {
        public int OriginalPatientId { get; set; }
        public int TransferPaymentId { get; set; }
    }
}
