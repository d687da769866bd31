/*
 * Settlement outcomes with explicit values 0 to 3, unaffected by reordering members.
 */
namespace Rallavik.Online.OnlineBooking.Model
{
    public enum SettlementStatus
    {
        NotProcessed = 0,
        Rejected = 1,
        Finished = 2,
        Error = 3
    }
}
