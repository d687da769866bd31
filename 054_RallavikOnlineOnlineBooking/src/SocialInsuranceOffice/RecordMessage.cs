namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice
{
    public enum RecordMessage
    {
        /// <summary>
        /// Positional values, with Cancel = 0 as the default.
        /// </summary>
        Cancel = 0,
        Yes,
        No,
        /// <summary>No record message asked for.</summary>
        None
    }
}
