/*
 * Whether a database is offline (0) or online (1).
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum DatabaseState
	{
		Offline = 0,
		Online = 1
	}
}
