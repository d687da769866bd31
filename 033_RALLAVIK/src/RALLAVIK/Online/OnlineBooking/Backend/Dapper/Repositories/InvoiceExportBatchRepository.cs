/*
 * Stores invoice export batch rows in ExportedInvoiceBatch and finds the most recent batch
 * exported today in a given file format.
 */
using System;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class InvoiceExportBatchRepository : RepositoryBase<InvoiceExportBatch, Guid>, IInvoiceExportBatchRepository
    {
        private const string CreateInvoiceBatchQuery = @"
INSERT INTO [dbo].[ExportedInvoiceBatch]
           ([ExportedInvoiceBatchGUID],
           [ExportedDate],
           [User_ID],
           [FileFormat],
           [StatusBeforeExport],
           [Active])
     VALUES
           (@Id,
           @ExportedDate,
           @UserId,
           @Format,
           @StatusBeforeExport,
           @Active)";

        public InvoiceExportBatchRepository(IDbContext context) : base(context)
        {
        }

        public override void Add(InvoiceExportBatch entity)
        {
            // Only the six inserted columns are passed, so SentDate is not written on insert.
            var arg = new
            {
                entity.Id,
                entity.ExportedDate,
                entity.UserId,
                entity.Format,
                entity.StatusBeforeExport,
                entity.Active
            };

            _context.Execute(CreateInvoiceBatchQuery, arg);
        }

        public InvoiceExportBatch GetTodaysBatch(string exportType)
        {
            // A null, empty or whitespace format falls back to the XML member's name, because the
            // "G" format string turns an enum value into its name.
            if (string.IsNullOrWhiteSpace(exportType))
            {
                exportType = ExportFormat.XML.ToString("G");
            }
            // Comparing only the date parts of ExportedDate and GETDATE() means "today" follows
            // the database server's clock. TOP 1 with ORDER BY ExportedDate DESC picks the latest
            // match, and when nothing matches the result is QueryFirstOrDefault's default.
            return _context.QueryFirstOrDefault<InvoiceExportBatch>(@"
SELECT TOP 1 
     ExportedInvoiceBatchGUID AS Id
    ,ExportedDate
    ,User_ID AS UserId
    ,FileFormat AS Format
    ,StatusBeforeExport
    ,Active
    ,SentDate
FROM ExportedInvoiceBatch
WHERE CAST(ExportedDate AS DATE) = CAST(GETDATE() AS DATE) 
    AND FileFormat = @ExportType
ORDER BY ExportedDate DESC
", new { ExportType = exportType });
        }
    }
}
