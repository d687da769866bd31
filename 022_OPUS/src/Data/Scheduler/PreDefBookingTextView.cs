// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Scheduler
{
    public enum PreDefBookingTextView
    {
        AccessibleFor = 1,
        OwnedBy = 2
    }
}
