/*
 * Contract for turning a birth date and extra digits into displayed text.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public interface IDisplayedPersonNumberBuilder
    {
        string GetDisplayedPersonNumber(DateTime birthDate, string additionalDigits);
    }
}
