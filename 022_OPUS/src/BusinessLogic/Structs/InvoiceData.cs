/*
 * Bundles an invoice id, rid, pid and an InvoiceStatusEnum status into one value type.
 */
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Structs
{
    public struct InvoiceData
    {
        public int invoiceId;
        public int rid;
        public int pid;
        public InvoiceStatusEnum status;
        /// <summary>
        /// Sets all four fields, which a struct constructor must do before returning.
        /// </summary>
        public InvoiceData(int invoiceId, int rid, int pid, InvoiceStatusEnum status)
        {
            this.invoiceId = invoiceId;
            this.rid = rid;
            this.pid = pid;
            this.status = status;
        }
    }
}
