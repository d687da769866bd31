namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// SMS types as stored in the clinic database's SMS table (the desktop program's SMS_Type values).
    /// Values skip 4, 6 and 8.
    /// </summary>
    public enum SMS_Type
    {
        All = -1,
        General = 0,
        Reminder1 = 1,
        Reminder2 = 2,
        Reminder3 = 3,
        POST_Booking = 5,
        Booking = 7,
        Recall = 9,
        CancellationConfirmation = 10,
        BookingConfirmation = 11,
        SalesOffer = 12,
        PaymentInfo = 13,
        MarketingInformation = 14,
        MultipleAppointmentsReminder = 15
    }
}
