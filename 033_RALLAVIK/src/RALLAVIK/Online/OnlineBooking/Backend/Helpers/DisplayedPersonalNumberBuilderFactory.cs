/*
 * Picks the personal-number formatter for a culture name. The comparison is case-insensitive, so
 * "SV-SE" and "sv-se" give the same builder. Both Finnish cultures share one builder. Any other
 * culture throws NotSupportedException, and a null culture fails on ToLower.
 */
using System;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public static class DisplayedPersonalNumberBuilderFactory
    {
        public static IDisplayedPersonNumberBuilder CreateBuilder(string culture)
        {
            switch (culture.ToLower())
            {
                case "fi-fi":
                case "sv-fi":
                    return new FinnishPersonalNumberBuilder();
                case "sv-se":
                    return new SwedishDisplayedPersonalNumberBuilder();
                case "nb-no":
                    return new NorwegianPersonalNumberBuilder();
                case "is-is":
                    return new IcelandicPersonalNumberBuilder();
                default:
                    throw new NotSupportedException(string.Format("There is currently no support for creating displayed personal numbers for the culture {0}. Supported cultures are fi-fi, sv-fi, sv-se and nb-no", culture));
            }
        }
    }
}
