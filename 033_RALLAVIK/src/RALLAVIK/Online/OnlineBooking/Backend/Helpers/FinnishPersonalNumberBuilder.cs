/*
 * Formats a Finnish personal number as day, month and two-digit year, then a century sign, then
 * the given digits.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public sealed class FinnishPersonalNumberBuilder : IDisplayedPersonNumberBuilder
    {
        public string GetDisplayedPersonNumber(DateTime birthDate, string additionalDigits)
        {
            // Integer division gives the century: a year in the 1900s gives 19 and the sign "-".
            // Years outside the 1800s to 2000s match no case and get no sign.
            var century = birthDate.Year/100;
            var centurySeperator = "";
            switch (century)
            {
                case 18:
                    centurySeperator = "+";
                    break;
                case 19:
                    centurySeperator = "-";
                    break;
                case 20:
                    centurySeperator = "A";
                    break;
            }

            string personNumber = $"{birthDate.ToString("ddMMyy")}{centurySeperator}{additionalDigits}";
            return personNumber;
        }
    }
}
