// The members are those the code uses; the numbering follows first use.
namespace OPUS.General
{
    public enum OpusExceptionSubType
    {
        Unknown = 0,
        // 007's ErrMod reports a general error with no sub type under this name.
        None = Unknown,
        DataNotFound = 1,
        FKTVR2008 = 2,
        BusinessForEmployeeIsNotSet = 3,
        ContentNotFound = 4,
        InvalidType = 5,
        UserLicenseException = 6,
        NONE_OF_THE_USERS_ARE_CONFIGURED = 7,
        NoOpusException = 8,
        eHalsomyndMedForsakringskassan = 9,
        DBIncompatible = 10,
        ConvertMethodNameFailed = 11,
        UpdateCanceled = 12,
        OriginalUpdateCanceled = 13,
        Obsolete = 14,
        GetBuildError = 15,
        // 056's OpenRecall/OpenRecallUpdate end quietly on it (no recall to show); next free value.
        NoRecallCandidatesFoundException = 16
    }
}
