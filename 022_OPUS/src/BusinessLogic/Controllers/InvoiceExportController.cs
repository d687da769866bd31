// Written from its callers (Facade.Economy.InvoiceExport in 017's GeneralAutoReader, 022's SveaFinansController and
// GeneralAutoReadingController): the remit-file queue of the invoice export, over InvoiceAccessor.
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Controllers
{
    public class InvoiceExportController
    {
        private readonly InvoiceAccessor _accessor = new InvoiceAccessor();

        /// <summary>
        /// Claims the next unprocessed settlement (remit file) inside the caller's transaction.
        /// </summary>
        public DataSet GetNewRemitFiles(SqlTransaction sqlTrans)
        {
            return _accessor.GetNewRemitFiles(sqlTrans);
        }

        /// <summary>
        /// Stores the result of reading a remit file on its settlement row.
        /// </summary>
        public void SetRemitFileStatus(RemitFile remitFile)
        {
            _accessor.UpdateRemitFileStatus(remitFile.Id, remitFile.Status, remitFile.StatusDescription);
        }

        /// <summary>
        /// The file format of the export batch that holds the invoice (SveaFinansController.IsInvoiceExportedToSvea).
        /// </summary>
        public string GetExportetBatchFileFormat(int invoiceId)
        {
            return _accessor.GetExportetBatchFileFormat(invoiceId);
        }
    }
}
