/*
 * Whether a treatment is used for a new booking or for a reschedule.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum TreatmentUsage
	{
		ScheduleNew,
		Reschedule
	}
}
