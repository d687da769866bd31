/*
 * Assigns fixed integer codes 0 to 20 to the message kinds the register shows, so each name maps
 * to a stable number.
 */
namespace OpusArrivalRegister
{
    public enum UserInfo
    {
        Initiate = 0,
        BadPnr = 1,
        NotRegPnr = 2,
        NoBooking = 3,
        IsBooked = 4,
        ErrDatePart = 5,
        Welcome = 6,
        LastNeeded = 7,
        YearHundred = 8,
        AlreadyReg = 9,
        ContactInfo = 10,
        ConnectionErr = 11,
        Working = 12,
        ConnectionLost = 13,
        AskForAssistance = 14,
        nativeLang = 15,
        nativeBack = 16,
        nativeChange = 17,
        nativeYearline = 18,
        langAnd = 19,
        langArrived = 20,
    }
}
