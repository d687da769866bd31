namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum BookingSelectionModeEnum
    {
		/// <summary>
		/// OnlyFuture is 0, the default for an unset value.
		/// </summary>
		OnlyFuture,
        PastAndFuture,
        /// <summary>
        /// Names the callers select with: bookings still to come (the default), active ones, and
        /// ones that can still be changed online.
        /// </summary>
        Pending,
        ActiveBookings,
        AvailableBookings
    }
}
