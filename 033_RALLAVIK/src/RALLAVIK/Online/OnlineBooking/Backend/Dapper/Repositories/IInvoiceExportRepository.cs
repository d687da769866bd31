/*
 * Data-access contract for Guid-keyed invoice export records. It adds a lookup of all exports that
 * belong to one batch.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System.Transactions;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IInvoiceExportRepository : IRepository<InvoiceExport, Guid>
    {
        /// <summary>
        /// Takes the batch's Guid, the same key type that IInvoiceExportBatchRepository uses.
        /// </summary>
        IEnumerable<InvoiceExport> GetForBatch(Guid batchId);
        void AddV2(InvoiceExport entity);
    }
}
