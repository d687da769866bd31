// Written from its callers: the members are those the code uses; the numbering follows first use.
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
        FailedLisning = 9
    }
}
