/*
 * Back-office contract that confirms one invoice's export for a clinic, returning an int.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.BackOffice.v1
{
    public interface IConfirmInvoiceExportController
    {
        int Confirm(int invoiceId, string clinicId);
    }
}
