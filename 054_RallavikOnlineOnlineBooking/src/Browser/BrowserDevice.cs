/*
 * This is a flags enum, so a value can mark both mobile and desktop at once (3).
 */
namespace Rallavik.Online.OnlineBooking.Browser
{
	using System;

	[Flags]
	public enum BrowserDevice
	{
		Mobile = 0x1,
		Desktop = 0x2
	}
}
