
/*
 * SMS kinds with explicit values: All is -1, and 4, 6 and 8 have no name.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    public enum SmsType
    {
        All = -1,
        General = 0,
        Reminder1 = 1,
        Reminder2 = 2,
        Reminder3 = 3,
        POST_Booking = 5,
        Booking = 7,
        Recall = 9,
    }
}
