namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum ClinicianPersonalDataType
    {
        /// <summary>
        /// Numbering starts at 1, so 0 is not a valid member.
        /// </summary>
        ProfilePicture = 1,
        Title = 2,
        /// <summary>
        /// No consent given (the consent view's designer sample data, 030); no file gives its number: the next free value.
        /// </summary>
        NoConsent = 3
    }
}
