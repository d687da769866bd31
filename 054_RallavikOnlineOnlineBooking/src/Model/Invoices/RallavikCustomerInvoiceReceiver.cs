/*
 * Has no members, only an empty public constructor.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class RallavikCustomerInvoiceReceiver
    {
        public RallavikCustomerInvoiceReceiver()
        {
        }
    }
}
