// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Scheduler
{
    public enum PreDefBookingTextSelection
    {
        All = 1,
        Enterprise = 2,
        Business = 3,
        Employee = 4
    }
}
