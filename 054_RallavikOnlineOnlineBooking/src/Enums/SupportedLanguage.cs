namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// Backed by short. English is 0, the default.
    /// </summary>
    public enum SupportedLanguage : short
    {
        /// <summary>
        /// This will map to the generic english culture.
        /// </summary>
		English = 0,
		Norwegian = 1,

        /// <summary>
        /// This will map to sv-SE
        /// </summary>
        Swedish = 2
    }
}
