// 032's frmExportedInvoiceHistory (the exported-invoice batches of a business or organisation, export, export again,
// undo): the invoice export's static entry. Its members are InvoiceAccessor's batch queries and
// InvoiceExportController's export; exporting a batch again writes its file anew in the chosen file format.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Controllers
{
    public static class InvoiceExport
    {
        public static DataSet GetEconomySettingActor(int actorId) { return new InvoiceAccessor().GetEconomySettingActor(actorId); }

        public static List<InvoiceBatch> GetInvoiceBatchByBusiness(int businessID) { return new InvoiceAccessor().GetInvoiceBatchByBusiness(businessID); }

        public static List<InvoiceBatch> GetInvoiceBatchByOrganisation(int enterpriseID) { return new InvoiceAccessor().GetInvoiceBatchByOrganisation(enterpriseID); }

        public static List<InvoiceExported> GetInvoicesByBetalingID(List<int> betalingID) { return new InvoiceAccessor().GetInvoicesByBetalingID(betalingID); }

        public static List<InvoiceExported> GetInvoicesByBatchID(Guid batchGuid) { return new InvoiceAccessor().GetOpusInvoicesByBatch(batchGuid); }

        public static Guid GetInvoiceBatchGuidByInvoiceNumber(int invoiceNumber, int businessId) { return new InvoiceAccessor().GetInvoiceBatchGuidByInvoiceNumber(invoiceNumber, businessId); }

        public static Guid GetInvoiceBatchGuidByPaymentPlanNumbers(int invoiceNumber, int partialInvoiceNumber, int businessId)
        {
            return new InvoiceAccessor().GetInvoiceBatchGuidByPaymentPlanNumbers(invoiceNumber, partialInvoiceNumber, businessId);
        }

        public static void UndoExportBatch(ExportedInvoiceBatchEntity batch) { new InvoiceAccessor().UndoExportBatch(batch); }

        public static List<ExportFormat> GetAllExportFormats() { return new InvoiceExportController().GetAllExportFormats(); }

        public static Guid ExportInvoices(ExportFormatEnum format, string exportPath, int userID, InvoiceStatusEnum statusBeforeExport, List<int> invoiceIDs, out string error)
        {
            return new InvoiceExportController().ExportInvoices(format, exportPath, userID, statusBeforeExport, invoiceIDs, out error);
        }

        /// <summary>Writes the batch's export file again (the file formats; the caller sends the service formats itself).</summary>
        public static void ExportBatchAgain(ExportedInvoiceBatchEntity batch, ExportFormatEnum format, string folder, out string error)
        {
            error = "";
            List<InvoiceExported> invoices = new InvoiceAccessor().GetOpusInvoicesByBatch(batch._ExportedInvoiceBatchGUID);
            string file = Path.Combine(folder, batch._ExportedInvoiceBatchGUID.ToString() + (format == ExportFormatEnum.INKASSO_DIREKT ? ".txt" : ".xml"));
            File.WriteAllText(file, InvoiceExportController.ExportText(format, invoices), Encoding.UTF8);
        }
    }
}
