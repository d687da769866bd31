/*
 * Data-access contract for Guid-keyed invoice export batches. It adds a lookup of today's batch
 * for one export type.
 */
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System;
using System.Data.SqlTypes;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IInvoiceExportBatchRepository : IRepository<InvoiceExportBatch, Guid>
    {
        InvoiceExportBatch GetTodaysBatch(string exportType);
    }
}
