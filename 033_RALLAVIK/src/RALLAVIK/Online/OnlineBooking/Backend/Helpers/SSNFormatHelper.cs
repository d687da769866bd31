/*
 * Maps a culture name, ignoring case, to a personal-identification format. Any other culture gives
 * None rather than an error, and null throws on ToLower.
 */
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public static class SSNFormatHelper
    {
        public static PersonalIdentificationFormat GetFormat(string cultureString)
        {
            switch (cultureString.ToLower())
            {
                case "sv-se":
                    return PersonalIdentificationFormat.Swedish;
                case "nb-no":
                    return PersonalIdentificationFormat.Norwegian;
                case "fi-fi":
                case "sv-fi":
                    return PersonalIdentificationFormat.Finnish;
                default:
                    return PersonalIdentificationFormat.None;
            }
        }
    }


}
