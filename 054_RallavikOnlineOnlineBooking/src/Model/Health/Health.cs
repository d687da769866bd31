namespace Rallavik.Online.OnlineBooking.Model.Health
{
    /// <summary>
    /// Explicit values may be persisted, so keep the numbers fixed.
    /// </summary>
    public enum HealthFieldType
    {
        Misc = 0,
        General = 1,
        Allergies = 2,
        MouthTeeth = 3
    }

    /// <summary>
    /// Starts at 1, so a default(StateOfHealth) of 0 matches no named member.
    /// </summary>
    public enum StateOfHealth
    {
        /// <summary>
        /// corresponds to green color
        /// </summary>
        Good = 1,
        /// <summary>
        /// corresponds to yellow color
        /// </summary>
        Medium = 2,
        /// <summary>
        /// corresponds to red color
        /// </summary>
        Bad = 3
    }
}
