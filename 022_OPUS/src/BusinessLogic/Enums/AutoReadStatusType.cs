// The members are those the code uses. The status of a read payment file (InvoicePaymentFile.StatusType). 017's auto
// reader names it in two forms: the numbered names carry their value (_0_Unknown, _3_Success_Warning, _4_Error,
// _5_Error); Ok is 1 (070's OpusUpdate sets 1 on files whose ReadStatus says the read succeeded),
// OkWithWarning/Warnings 2 (AutoReadAccessor leaves files with 1 or 2 as they are), and FeilVedImport, Failed and
// Error1 are the error status.
namespace OPUS.BusinessLogic.Enums
{
    public enum AutoReadStatusType
    {
        _0_Unknown = 0,
        // 007's BAutoReadHeaders names the starting status Ingen where 017's has _0_Unknown.
        Ingen = 0,
        Ok = 1,
        OkWithWarning = 2,
        Warnings = 2,
        _3_Success_Warning = 3,
        _4_Error = 4,
        FeilVedImport = 4,
        Failed = 4,
        Error1 = 4,
        // 007's modAutoReader.DisplayErrorMessage names the error status Error.
        Error = 4,
        _5_Error = 5,
        // 007's BAutoReadHeaders.GetRecordForOutputToFile names Systemfeil where 017's has _5_Error.
        Systemfeil = 5,
    }
}
