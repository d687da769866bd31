/*
 * Length of a search interval: day, week or month.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum SearchIntervalEnum
	{
		Day,
		Week,
		Month
	}
}
