/*
 * Treatment filter whose Planned and Completed values match TreatmentJournalStatus.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum TreatmentStatusFilter
    {
        All = 0,
        Planned = 1,
        Completed = 2
    }
}
