namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum GuardianType
	{
		/// <summary>
		/// Starts at 1, so 0 is not a valid member.
		/// </summary>
		One = 1,
		Two = 2
	}
}
