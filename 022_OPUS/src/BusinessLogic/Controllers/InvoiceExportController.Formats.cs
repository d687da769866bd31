// For its callers (032's BusinessUI and EnterpriseUI: the export format and export status combos, bound to ID and
// DisplayName): the formats and statuses that have a display text (ExportFormat, ExportStatus). No code tells which statuses each
// format offers, so every format gets the whole list.
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class InvoiceExportController
    {
        public List<ExportFormat> GetAllExportFormats()
        {
            var formats = new List<ExportFormat>();
            foreach (ExportFormatEnum format in new[] { ExportFormatEnum.OPUS_DEFAULT, ExportFormatEnum.INKASSO_DIREKT, ExportFormatEnum.CREDICARE,
                ExportFormatEnum.SveaFinans, ExportFormatEnum.Payzmart, ExportFormatEnum.PayEx, ExportFormatEnum.Rivr })
                formats.Add(new ExportFormat { IDEnum = format, IsDefault = format == ExportFormatEnum.OPUS_DEFAULT });
            return formats;
        }

        public List<ExportStatus> GetAllStatusFormats(ExportFormatEnum exportFormat)
        {
            var statuses = new List<ExportStatus>();
            foreach (InvoiceStatusEnum status in new[] { InvoiceStatusEnum.NONE, InvoiceStatusEnum.CREATED, InvoiceStatusEnum.REMINDER_1,
                InvoiceStatusEnum.REMINDER_2_WARNING_SENDING_TO_INKASSO, InvoiceStatusEnum.SENT_TO_INKASSO,
                InvoiceStatusEnum.INVOICE_NOT_HANDLED_IN_OPUS, InvoiceStatusEnum.EXPORT_AT_SPECIFIC_DATE })
                statuses.Add(new ExportStatus { IDEnum = status });
            return statuses;
        }
    }
}
