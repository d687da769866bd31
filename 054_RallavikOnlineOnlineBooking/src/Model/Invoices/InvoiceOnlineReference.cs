/*
 * Refers to an invoice by string invoice id, clinic id and customer debtor type.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class InvoiceOnlineReference
    {
        public string InvoiceId { get; set; }
        public string ClinicId { get; set; }
        public string CustomerDebitorType { get; set; }
    }
}
