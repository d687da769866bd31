/*
 * Formats a Norwegian number as ddMMyy, a hyphen, then the extra digits.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public class NorwegianPersonalNumberBuilder : IDisplayedPersonNumberBuilder
    {
        public string GetDisplayedPersonNumber(DateTime birthDate, string additionalDigits)
        {
            string personNumber = $"{birthDate.ToString("ddMMyy")}-{additionalDigits}";
            return personNumber;
        }

    }
}
