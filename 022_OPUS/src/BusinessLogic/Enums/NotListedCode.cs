// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum NotListedCode
    {
        Listed = 1,
        NotShownSeveralCalls = 2,
        OtherReason = 3,
        MovedOut = 4,
        PrivateDentist = 5,
        FTV = 6,
        OlderThanExtendedChildAge = 7,
        ValidElectiveDentist = 8,
        // the register dialog's false registration: that listing is deleted, the code is not stored
        FailedLisning = 9,
        // new: the pediatric statistics' listed-without-code, as 070's PediatricStatistics procedure stores it (a listing row's NULL code is 0)
        NotSpecified = 0,
        // new: the statistics' no code found (the procedure's ISNULL(NotListedCode,-1))
        None = -1,
        // new (pediatric statistics; no code of this meaning above): over 18, deceased, quit, missing business level,
        // not matching the registration criteria
        AgeOver18 = 10,
        Deceased = 11,
        Quit = 12,
        MissingBusinessLevel = 13,
        NotMatchingRegistrationCriteria = 14
    }
}
