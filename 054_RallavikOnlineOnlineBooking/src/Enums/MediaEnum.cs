namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// Media files a clinic keeps online; the name is the key of MediaSettings.MediaContainer.
    /// </summary>
    public enum MediaEnum
    {
        Logo,
        CssAsset,
        ConfirmationEmailSv,
        ConfirmationEmailFi,
        ConfirmationEmailNO,
        ConfirmationSmsSv,
        ConfirmationSmsFi,
        ConfirmationSmsNO
    }
}
