namespace OPUS.BusinessLogic.Enums
{
    /// <summary>
    /// Values are explicit; negative ones mark states before any receipt arrives, positive ones
    /// receipt outcomes.
    /// </summary>
    public enum HelfoAppRecStatus
    {
        Manual = -2,
        /// <summary>
        /// Sendt
        /// </summary>
        Sent = -1,
        /// <summary>
        /// Zero is the default for an unset field.
        /// </summary>
        None = 0,
        /// <summary>
        /// Ok
        /// </summary>
        OK = 1,
        /// <summary>
        /// Avvist
        /// </summary>
        Rejected = 2,
        /// <summary>
        /// Error
        /// </summary>
        Error = 3,
    }
}
