// The members are those the code uses. The values that the SQL compares EconomySettingActor.ExportFileType with are
// kept: CREDICARE 3 (CredicareController), SveaFinans 5 (SveaFinansController), Payzmart 6 (PayzmartController),
// PayEx 7 (PayExController). No other code gives OPUS_DEFAULT, INKASSO_DIREKT, Rivr and NEW_FORMAT a value: theirs
// are new (1, 2 in the order ExportFormat lists them; 8, 9 after PayEx).
namespace OPUS.BusinessLogic.Enums
{
    public enum ExportFormatEnum
    {
        OPUS_DEFAULT = 1,
        INKASSO_DIREKT = 2,
        CREDICARE = 3,
        SveaFinans = 5,
        Payzmart = 6,
        PayEx = 7,
        Rivr = 8,
        NEW_FORMAT = 9,
        // 032's BusinessUI: no format chosen; the column's unset value (ISNULL(ExportFileType, 0) in CredicareController,
        // BusinessBase's default 0).
        Blank = 0
        // No other names for these values: the export stores the format by name (InvoiceExportController's
        // _FileFormat = format.ToString()) and SveaFinansController/032's frmExportedInvoiceHistory compare that text.
    }
}
