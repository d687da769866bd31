/*
 * Journal state of a treatment: not registered, planned or completed.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum TreatmentJournalStatus
    {
        NotRegistered = 0,
        Planned = 1,
        Completed = 2
    }
}
