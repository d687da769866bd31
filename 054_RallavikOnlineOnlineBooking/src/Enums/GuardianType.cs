namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum GuardianType
	{
		/// <summary>
		/// Starts at 1, so 0 is not a valid member.
		/// </summary>
		One = 1,
		Two = 2,
		/// <summary>
		/// Names the booking and patient code uses for the same two guardian rows (Guardian.GuardianType 1 and 2).
		/// </summary>
		Guardian = One,
		AddtionalGuardian = Two,
		SmsGuardian1 = One,
		SmsGuardian2 = Two
	}
}
