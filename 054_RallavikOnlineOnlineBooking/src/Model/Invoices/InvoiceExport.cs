/*
 * Records the state of one invoice at the moment it is exported in a batch. The constructor copies
 * the invoice's number, OCR, dates, amounts and status, plus the business's settings and the
 * customer's contact data, under a new GUID.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class InvoiceExport : IEntity<Guid>
    {
        /// <summary>
        /// Leaves every member at its default value.
        /// </summary>
        public InvoiceExport() { }
        public InvoiceExport(Invoice exported,
            InvoiceExportBatch exportingBatch,
            BusinessInvoiceData businessInvoiceSettings,
            CustomerInvoiceData contactInformation)
        {
            Id = Guid.NewGuid();
            InvoiceExportBatchId = exportingBatch.Id;
            InvoiceId = exported.Id;
            InvoiceOCR = exported.OcrNumber;
            InvoiceNumber = exported.Number;
            CreatedDate = exported.InvoiceDate;
            DueDate = exported.DueDate;
            OriginalAmount = exported.TotalCost;
            RemainingAmount = exported.RemainingAmount;
            // Keeps the status as it was before export.
            StatusBeforeExport = exported.Status;
            // BusinessId comes from the settings record's own Id, not from its BusinessLicenseId.
            BusinessId = businessInvoiceSettings.Id;
            SendingBusinessOrgNumber = businessInvoiceSettings.OrganizationNumber;
            BusinessOCR = businessInvoiceSettings.OcrNumber;
            CostCenter = businessInvoiceSettings.CostCenter;
            InvoiceContactInformation = contactInformation;
            // Uses local time, not UTC. PayedDate and ReminderDate are not set here and stay null.
            ExportedDate = DateTime.Now;
        }
        public Guid Id { get; set; }
        public Guid InvoiceExportBatchId { get; set; }
        public int InvoiceId { get; set; }
        public int BusinessId { get; set; }
        public int? InvoiceNumber { get; set; }
        public string InvoiceOCR { get; set; }
        public DateTime? CreatedDate { get; set; }
        public decimal? OriginalAmount { get; set; }
        public decimal? RemainingAmount { get; set; }
        public DateTime? DueDate { get; set; }
        public DateTime? PayedDate { get; set; }
        public DateTime? ReminderDate { get; set; }
        public string SendingBusinessOrgNumber { get; set; }
        public string BusinessOCR { get; set; }
        public InvoiceStatus? StatusBeforeExport { get; set; }
        public string CostCenter { get; set; }
        public CustomerInvoiceData InvoiceContactInformation { get; set; }
        public DateTime ExportedDate { get; set; }
    }
}
