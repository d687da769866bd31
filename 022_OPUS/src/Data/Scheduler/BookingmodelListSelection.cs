// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Scheduler
{
    public enum BookingmodelListSelection
    {
        Employee = 1,
        Business = 2,
        Enterprise = 3
    }
}
