namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// The enum values match with position in the sms_status.description column.
    /// </summary>
    public enum SMS_Status : int
    {
        /// <summary>
        /// NoStatus is 0, Scheduled 1 and Sent 2. Later members are powers of two.
        /// </summary>
        All = -1,
        NoStatus,
        Scheduled,
        Sent,
        Answered = 4,
        Failed = 8,
        Cancelled = 16,
        Retries = 32,
        Expired = 64
    }
}
