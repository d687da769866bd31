/*
 * PayEx contract to confirm an invoice's export or make its final payment, each for a string
 * clinic id.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.PayEx.v1
{
    public interface IInvoiceController
    {
        int ConfirmInvoiceExported(int invoiceId, string clinicId);
        int MakeFinalPayment(int invoiceId, string clinicId);
    }
}
