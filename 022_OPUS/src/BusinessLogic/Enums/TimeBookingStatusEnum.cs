// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum TimeBookingStatusEnum
    {
        Unread = 1
    }
}
