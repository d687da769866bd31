/*
 * Invoice subscription filter; All is 0, the default for any unset member.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum SubscriptionFilter
    {
        All = 0,
        Subscriptions = 1,
        NonSubscriptions = 2
    }
}
