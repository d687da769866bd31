// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum TimeBookingStatusEnum
    {
        Unread = 1,
        // 006's message centre (frmMessageCentral.MessageActions's UpdateTimeBooking): a booking accepted or declined; the next free values
        Accepted = 2,
        Decline = 3
    }
}
