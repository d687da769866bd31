/*
 * SMS message kinds; SmsAudit stores the name as its purpose.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum SMSMediaTextEnum
	{
		NewBooking,
		CancelBooking,
		RescheduleBooking
	}
}
