/*
 * Empty reply to the export-confirmation request; it adds nothing to the base response.
 */
namespace Rallavik.Online.OnlineBooking.Commands
{
    public class ConfirmInvoiceExportCompleteResponse : Response
    {
    }
}
