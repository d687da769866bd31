/*
 * Tooth states, numbered from Missing at 0.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum ToothStatusEnum
    {
        Missing,
        Normal,
        HasTreatment,
        Treated
    }
}
