namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum BookingSelectionModeEnum
    {
		/// <summary>
		/// OnlyFuture is 0, the default for an unset value.
		/// </summary>
		OnlyFuture,
        PastAndFuture
    }
}
