/*
 * Search direction, with the values 1 and -1 usable as a step sign.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum SearchDirection
    {
        Forward = 1,
        Backward = -1
    }
}
