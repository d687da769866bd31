// Written from its callers: the members are those the code uses; the numbering follows first use.
// The status of a read payment file (InvoicePaymentFile.StatusType). 017's auto reader names it in
// two forms: the numbered names carry their value (_0_Unknown, _3_Success_Warning, _4_Error,
// _5_Error); Ok, OkWithWarning/Warnings, FeilVedImport (import error) and Failed/Error1 (system
// error) are the same statuses under their other names.
namespace OPUS.BusinessLogic.Enums
{
    public enum AutoReadStatusType
    {
        _0_Unknown = 0,
        Ok = 2,
        _3_Success_Warning = 3,
        OkWithWarning = 3,
        Warnings = 3,
        _4_Error = 4,
        FeilVedImport = 4,
        _5_Error = 5,
        Failed = 5,
        Error1 = 5,
    }
}
