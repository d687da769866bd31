// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum CommunicationTemplateType
    {
        OtherRecieverTemplate = 1,
        AbsentTimeTemplate = 2,
        BookingTemplate = 3,
        DefaultTemplate = 4,
        SystemGenerated = 5,
        Standard = 6,
        AccountsReceivable = 7,
        BookingDay = 8,
        ST = 9,
        LETTERSINGLE = 10,
        Recall = 11,
        AR = 12,
        BS = 13,
        AL = 14,
        Booking = 15,
        Calendar = 16
    }
}
