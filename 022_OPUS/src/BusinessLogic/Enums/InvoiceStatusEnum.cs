// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum InvoiceStatusEnum
    {
        NONE = 0,
        Exported = 1,
        CREATED = 2,
        REMINDER_1 = 3,
        REMINDER_2_WARNING_SENDING_TO_INKASSO = 4,
        SENT_TO_INKASSO = 5,
        INVOICE_NOT_HANDLED_IN_OPUS = 6,
        EXPORT_AT_SPECIFIC_DATE = 7,
        ALL = 8,
        // For 007's InngGiro2 (the export checks): no other code gives a value: new.
        InvalidStatus = 9,
        MultipleStatus = 10,
        Registered = 11,
        // 007's modFaktura (invoice export checks): an exported invoice is Exported under another name; no other code gives the
        // final export status and the mixed status of a batch a value: values new.
        ExportInvoice = Exported,
        FinalExportInvoice = 12,
        Invoice = 13,
        // 032's BusinessUI/EnterpriseUI (the export status combo): no status chosen is NONE under other names; the status
        // that shows the export date picker (the export waits for ExportInvoiceDate) is EXPORT_AT_SPECIFIC_DATE.
        None = NONE,
        Blank = NONE,
        // 032's frmExportedInvoiceHistory: no status handed in (the export keeps the business's own) is NONE too.
        Undefined = NONE,
        ManuelCreditInvoice = EXPORT_AT_SPECIFIC_DATE,
        LøbendeOgKommende = EXPORT_AT_SPECIFIC_DATE,
        // 032's EnterpriseUI stores these from its four status buttons (all, closed, open, after); no SQL or sibling
        // gives them: new values, the next free ones.
        AlleControl = 14,
        LukkedeControl = 15,
        AapneControl = 16,
        After = 17
    }
}
