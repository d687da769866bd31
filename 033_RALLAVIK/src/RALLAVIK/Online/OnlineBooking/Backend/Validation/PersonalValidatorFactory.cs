/*
 * Maps a culture name to a personal-number validator; any culture not listed, null included,
 * reaches the default case and throws NotImplementedException.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Validation
{
    /// <summary>
    /// The personal-number validator of a database culture (as PatientController chooses it).
    /// </summary>
    public static class PersonalValidatorFactory
    {
        public static IPersonalNumberValidator GetValidator(string culture)
        {
            switch (culture)
            {
                // Both Finnish cultures fall through to one validator, so the language part of the
                // name does not change the check.
                case "fi-FI":
                case "sv-FI":
                    return new FinnishPersonalNumberValidation();
                case "sv-SE":
                    return new SwedishPersonalNumberValidation();
                case "nb-NO":
                    return new NorwegianPersonalNumberValidation();
                default:
                    throw new NotImplementedException();
            }
        }
    }
}
