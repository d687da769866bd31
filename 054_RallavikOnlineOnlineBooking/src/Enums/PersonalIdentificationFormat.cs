/*
 * National identity number formats, with None as 0 and the countries numbered 1 to 4.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum PersonalIdentificationFormat
	{
		None = 0,
		Swedish,
		Norwegian,
		Finnish,
		Icelandic
	}
}
