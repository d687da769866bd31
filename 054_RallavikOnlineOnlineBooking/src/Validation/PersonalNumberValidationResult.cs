namespace Rallavik.Online.OnlineBooking.Validation
{
    /// <summary>
    /// What GetSex reports, as sex codes of ISO/IEC 5218 (0 not known, 1 male, 2 female); a number
    /// that fails validation reports Invalid.
    /// </summary>
    public enum PersonalNumberValidationResult
    {
        Invalid = 0,
        IsMale = 1,
        IsFemale = 2
    }
}
