// For 007's InngGiro2 and frmUtskriftFakturor, Journal, 022's CredicareController: the invoice export of
// Facade.Economy.InvoiceExport over InvoiceAccessor, with its queries and batch writing. The export
// itself (ExportInvoices) writes the batch (ExportedInvoiceBatch/ExportedInvoices, its format's name and
// the status the invoices had) and hands it on as the format asks: Svea Finans and Credicare take it through their own
// services (UploadToSveaFinans, UploadToCredicare); InkassoDirekt is a file of the entity's four posts per invoice, every
// other format the entity's default XML, written to the path given or the business's export path (EconomySettingActor).
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text;
using System.Xml.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class InvoiceExportController
    {
        public DataSet GetInvoiceRowsOnInvoiceIDs(List<int> invoiceIDs) { return _accessor.GetInvoiceRowsOnInvoiceIDs(invoiceIDs); }

        public DataSet GetInvoiceRowsByStatus(List<int> blids, InvoiceStatusEnum status) { return _accessor.GetInvoiceRowsByStatus(blids, status); }

        public DataRow GetInvoiceRowFromID(int invoiceID) { return _accessor.GetInvoiceRowFromID(invoiceID); }

        public bool HasInvoiceRemainderFee(int invoiceID) { return _accessor.HasInvoiceRemainderFee(invoiceID); }

        public int GtalsaNixIDForRollbackFees(int invoiceID) { return _accessor.GtalsaNixIDForRollbackFees(invoiceID); }

        public bool IsInvoiceExported(int invoiceId) { return _accessor.IsInvoiceExported(invoiceId); }

        public string GetExportetBatchGUID(int invoiceId) { return _accessor.GetExportetBatchGUID(invoiceId); }

        public int GetInvoiceStatusBeforeExport(Guid batchGuid) { return _accessor.GetInvoiceStatusBeforeExport(batchGuid); }

        public void DeleteExportBatch(Guid batchGuid) { _accessor.DeleteExportBatch(batchGuid); }

        public void ResetInvoiceStatusAfterBatchDelete(int invoiceId, int status) { _accessor.ResetInvoiceStatusAfterBatchDelete(invoiceId, status); }

        public DataSet GetInvoiceRowsForCredicareExport(List<int> businessIDs, DateTime exportInvoiceDate) { return _accessor.GetInvoiceRowsForCredicareExport(businessIDs, exportInvoiceDate); }

        public DataTable GetBusinessWithScheduledInvoiceExport() { return _accessor.GetBusinessWithScheduledInvoiceExport(); }

        public DataTable GetEnterprisesWithScheduledInvoiceExport() { return _accessor.GetEnterprisesWithScheduledInvoiceExport(); }

        /// <summary>
        /// Exports the invoices as one batch; returns the batch, or an empty Guid with the reason in exportInfo when the
        /// format's service refused it. On a file export exportInfo is the file written.
        /// </summary>
        public Guid ExportInvoices(ExportFormatEnum format, string exportPath, int userID, InvoiceStatusEnum statusBeforeExport, List<int> invoiceIDs, out string exportInfo)
        {
            exportInfo = "";
            if (invoiceIDs == null || invoiceIDs.Count == 0)
                return Guid.Empty;
            ExportedInvoiceBatchEntity batch = _accessor.CreateInvoiceBatch(new ExportedInvoiceBatchEntity
            {
                _User_ID = userID,
                _FileFormat = format.ToString(),
                _StatusBeforeExport = ((int)statusBeforeExport).ToString(),
                _Active = true
            }, invoiceIDs);
            Guid guid = batch._ExportedInvoiceBatchGUID;
            List<InvoiceExported> invoices = _accessor.GetOpusInvoicesByBatch(guid);
            int businessID = invoices.Count > 0 ? invoices[0]._BusinessActor_ID : 0;
            switch (format)
            {
                case ExportFormatEnum.SveaFinans:
                    return new SveaFinansController().UploadToSveaFinans(guid, businessID, out exportInfo) ? guid : Guid.Empty;
                case ExportFormatEnum.CREDICARE:
                    return new CredicareController().UploadToCredicare(guid.ToString(), businessID, true) ? guid : Guid.Empty;
            }
            string folder = string.IsNullOrEmpty(exportPath) ? _accessor.GetExportPathByBusiness(businessID) : exportPath;
            string file = Path.Combine(folder, guid.ToString() + (format == ExportFormatEnum.INKASSO_DIREKT ? ".txt" : ".xml"));
            File.WriteAllText(file, ExportText(format, invoices), Encoding.UTF8);
            exportInfo = file;
            return guid;
        }

        /// <summary>The export file's text: four InkassoDirekt posts per invoice, or the invoices' default XML.</summary>
        internal static string ExportText(ExportFormatEnum format, List<InvoiceExported> invoices)
        {
            if (format == ExportFormatEnum.INKASSO_DIREKT)
            {
                StringBuilder sb = new StringBuilder();
                foreach (InvoiceExported invoice in invoices)
                    foreach (InkassoDirektPost post in new[] { InkassoDirektPost.ÄRENDE, InkassoDirektPost.GÄLDENÄR, InkassoDirektPost.GÄLDENÄR_ALT_ADRESS, InkassoDirektPost.FAKTURA })
                        sb.AppendLine(invoice.ToInkassoDirektFormat(post));
                return sb.ToString();
            }
            XElement root = new XElement("Invoices");
            foreach (InvoiceExported invoice in invoices)
                root.Add(invoice.ToXML());
            return new XDocument(root).ToString();
        }
    }
}
