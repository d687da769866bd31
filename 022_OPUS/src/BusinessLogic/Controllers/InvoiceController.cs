// Written from its callers (022's SveaFinansController, 007's Journal EHF-reference change): invoice updates over
// InvoiceAccessor; the business settings for 007's Swedish invoices.
using System;
using OPUS.BusinessLogic.DA.ADO;

namespace OPUS.BusinessLogic.Controllers
{
    public class InvoiceController
    {
        private readonly InvoiceAccessor _accessor = new InvoiceAccessor();

        /// <summary>
        /// Stores a new due date on the invoice.
        /// </summary>
        public void UpdateDueDate(int invoiceID, DateTime dueDate)
        {
            _accessor.UpdateDueDate(invoiceID, dueDate);
        }

        /// <summary>
        /// Stores a new EHF reference on the invoice.
        /// </summary>
        public void UpdateEHFReference(int invoiceID, string ehfReference)
        {
            _accessor.UpdateEHFReference(invoiceID, ehfReference);
        }

        /// <summary>
        /// The business's settings row (007's rptSFaktura_KI/rptSDelfaktura_KI read its AccountType).
        /// </summary>
        public System.Data.DataTable GetBusinessSettings(int busID)
        {
            return _accessor.GetBusinessSettings(busID);
        }
    }
}
