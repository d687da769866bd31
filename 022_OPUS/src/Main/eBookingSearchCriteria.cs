// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum eBookingSearchCriteria
    {
        Normal = 1,
        EmployeeResource = 2,
        // 055's appointment book reads all bookings of its employees and resources: those the Normal search
        // finds by resource or by employee.
        All = Normal
    }
}
