namespace Rallavik.Online.OnlineBooking.Enums
{
    // This should be same as native code MailTemplates in Vidar
    public enum CustomerMailTemplate
    {
        /// <summary>
        /// Numbers must match the native template ids.
        /// </summary>
        EmailNewBooking = 0,
        EmailRescheduleBooking = 1,
        EmailCancelBooking = 2,
    }
}
