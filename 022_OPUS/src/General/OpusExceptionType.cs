// The members are those the code uses; the numbering follows first use.
namespace OPUS.General
{
    /// <summary>
    /// Values run from 0 to 21 with no gaps or repeats, so each name has its own integer; a new
    /// member should take 22, leaving the existing numbers unchanged.
    /// </summary>
    public enum OpusExceptionType
    {
        Unknown = 0,
        WebService = 1,
        ServerGeneral = 2,
        Certificate = 3,
        Tanden = 4,
        ApplicationException = 5,
        OutOfRange = 6,
        ApplicationError = 7,
        LogicalError = 8,
        ConnectionFailed = 9,
        Invalid = 10,
        Error = 11,
        COULD_NOT_CHECK_LICENSE = 12,
        USER_NOT_CONFIGURED = 13,
        WarningToEndUser = 14,
        ParamError = 15,
        RoleConfiguration = 16,
        General = 17,
        FilestreamNotEnabled = 18,
        ServerError = 19,
        ConvertRun = 20,
        UpdateError = 21
    }
}
