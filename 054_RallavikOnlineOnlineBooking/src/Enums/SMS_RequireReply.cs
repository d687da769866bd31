/*
 * Reply requirement, with None at -1 so that it differs from No at 0.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum SMS_RequireReply
    {
        None = -1,
        No = 0,
        Yes = 1
    }
}
