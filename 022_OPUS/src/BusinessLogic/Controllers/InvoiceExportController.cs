// For Facade.Economy.InvoiceExport in 017's GeneralAutoReader, 022's SveaFinansController and
// GeneralAutoReadingController: the remit-file queue of the invoice export, over InvoiceAccessor.
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class InvoiceExportController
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

        /// <summary>
        /// The business licences of the enterprise's businesses (007 InngGiro2: the active organisation's invoices).
        /// </summary>
        public System.Collections.Generic.List<int> GetExportingBlids(int enterpriseID)
        {
            return _accessor.GetExportingBlids(enterpriseID);
        }

        /// <summary>
        /// The business's settings row (007 InngGiro2's export format).
        /// </summary>
        public DataTable GetBusinessSettings(int busID)
        {
            return _accessor.GetBusinessSettings(busID);
        }

        /// <summary>
        /// The enterprise's settings row (007 InngGiro2's export format under the rollback permission).
        /// </summary>
        public DataTable GetEnterpriseSettings(int entID)
        {
            return _accessor.GetEnterpriseSettings(entID);
        }

        // 007's Journal: PurreStatus 4, exported, as 007's payment screen reads it.
        public const int InvoiceExportedStatus = 4;
    }
}
