/*
 * Kinds of booking change, made for the patient or for a relative.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum BookingModificationType
    {
        Reschedule,
        Cancel,
        RescheduleForRelative,
        CancelForRelative
    }
}
