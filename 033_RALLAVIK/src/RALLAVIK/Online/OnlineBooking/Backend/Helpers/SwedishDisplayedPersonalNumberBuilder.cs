/*
 * Formats a Swedish number as the four-digit year, month and day (yyyyMMdd), a hyphen, then the
 * extra digits.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public sealed class SwedishDisplayedPersonalNumberBuilder : IDisplayedPersonNumberBuilder
    {
        public string GetDisplayedPersonNumber(DateTime birthDate, string additionalDigits)
        {
            string personNumber = $"{birthDate.ToString("yyyyMMdd")}-{additionalDigits}";
            return personNumber;
        }
    }
}
