// For Facade.Economy, KelaController, 017's GeneralAutoReader: the economy functions of the business layer that the
// program calls.
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class EconomyController
    {
        private InvoiceExportController _invoiceExport;

        public InvoiceExportController InvoiceExport
        {
            get
            {
                if (_invoiceExport == null)
                    _invoiceExport = new InvoiceExportController();
                return _invoiceExport;
            }
        }

        /// <summary>
        /// The OCR reference of the invoice (Betaling) with the given id; empty when it has none.
        /// </summary>
        public string GetOCRForPaymentByID(int paymentID)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@ID", paymentID) };
            var ds = DatabaseFactory.ExecuteDataSet("SELECT OCR FROM Betaling WHERE ID = @ID", null, parameters);
            if (ds.Tables[0].Rows.Count == 0)
                return "";
            return ds.Tables[0].Rows[0]["OCR"].ToString();
        }
    }
}
