/*
 * SMS suppliers numbered from None at 0, plus a queued result code kept as 1005.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum SMS_Supplier
    {
        None,
        TwentyFirst,
        LinkMobility
    }

    public enum LinkMobilityResultCode
    {
        Queued = 1005
    }
}
