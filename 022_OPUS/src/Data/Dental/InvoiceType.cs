using System;

namespace OPUS.Data.Dental
{
    /// <summary>
    /// Commanded by Finland, this list holds the types of Sofie Invoices.
    /// </summary>
    [Serializable()]
    public enum InvoiceType
    {
        /// <summary>
        /// Values are fixed invoice type codes and are not consecutive, so never renumber them.
        /// </summary>
        RegularInvoice = 0,
        GatheredInvoice = 5,
        InterestInvoice = 8,
        PlannedInvoice = 9
    }
}
