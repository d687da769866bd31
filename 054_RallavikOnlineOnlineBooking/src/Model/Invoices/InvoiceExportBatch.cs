using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public sealed class InvoiceExportBatch : IEntity<Guid>
    {
        public Guid Id { get; set; }
        public DateTime ExportedDate { get; set; }
        public int UserId { get; set; }
        /// <summary>
        /// Kept so the batch's invoices can be returned to the status they had before export.
        /// </summary>
        public InvoiceStatus StatusBeforeExport { get; set; }
        /// <summary>
        /// Defaults to the BelsavelApi member's name, since format "G" gives the enum name rather than
        /// its number.
        /// </summary>
        public string Format { get; set; } = ExportFormat.BelsavelApi.ToString("G");
        public bool Active { get; set; }

        public IEnumerable<InvoiceExport> ExportedInvoices { get; set; }
    }
}
