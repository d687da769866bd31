/*
 * When an SMS is sent: at once (0) or the day before (1).
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum SMS_SendWhen
    {
        Directly = 0,
        DayBefore = 1
    }
}
