/*
 * Two data classes for invoice batch items. Each holds an invoice ID, a personal number and a
 * clinic ID as plain settable properties with no validation.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.Invoices.DTO
{
    /// <summary>
    /// Holds the same three properties as InvoiceBatchItemDTO plus Type and HasSubscription; it
    /// does not inherit from that class.
    /// </summary>
    public class InvoiceBatchItemV2DTO
    {
        public int InvoiceID { get; set; }
        public string PersonalNumber { get; set; }
        public string ClinicID { get; set; }
        public int Type { get; set; }
        public bool HasSubscription { get; set; }
    }

    public class InvoiceBatchItemDTO
    {
        public int InvoiceID { get; set; }

        public string PersonalNumber { get; set; }

        public string ClinicID { get; set; }
    }
}
