/*
 * Request naming one invoice and an export type string, scoped to a single database.
 */
namespace Rallavik.Online.OnlineBooking.Commands
{
    public class ConfirmInvoiceExportCompleteRequest : SingleDatabaseRequest
    {
        public int InvoiceId { get; set; }

        public string ExportType { get; set; }
    }
}
