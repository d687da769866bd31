using Rallavik.Online.OnlineBooking.Backend.Services;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    /// <summary>
    /// Builds the person number shown to users.
    /// </summary>
    public interface IDisplayedPersonNumberBuilder
    {
        /// <summary>
        /// Returns the provided birth date and additional digits formatted according to the culture-specific settings provided by <see cref="IDatabaseInformationService"/>.
        /// If current the culture is Norwegian (dash "-"), additional digits are ignored.
        /// </summary>
        /// <param name="birthDate"> Birth date of a person. </param>
        /// <param name="additionalDigits"> Additional meta-data digits. </param>
        string GetDisplayedPersonNumber(DateTime birthDate, string additionalDigits);
    }
}
