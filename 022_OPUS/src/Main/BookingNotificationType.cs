// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum BookingNotificationType
    {
        Created = 1,
        Deleted = 2,
        Modified = 3,
        Cancelled = 4
    }
}
