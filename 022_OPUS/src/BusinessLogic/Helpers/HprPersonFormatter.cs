/*
 * Formats the names, professional group and authorisation status of HPR persons for display. The
 * three name methods return an empty string for a null person. The two approval methods read only
 * the first entry of the person's approval list and return an empty string when there is none.
 */
using System.Linq;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// Presentation helpers for HPR lookup output. Named parts are joined
    /// by a single space.
    /// </summary>
    public static class HprPersonFormatter
    {
        public static string FormatName(Person person)
        {
            if (person == null) return string.Empty;

            // Null or empty parts are dropped before joining. A person with first name A, no
            // middle name and last name C formats as "A C" with no double space.
            var parts = new[] { person.Fornavn, person.Mellomnavn, person.Etternavn }
                .Where(p => !string.IsNullOrEmpty(p));
            return string.Join(" ", parts);
        }

        public static string FirstName(Person person)
        {
            if (person == null) return string.Empty;

            if (!string.IsNullOrEmpty(person.Mellomnavn))
            {
                // Trim removes the joining space when Fornavn is null or empty, so a middle name
                // on its own comes back without a leading space.
                return (person.Fornavn + " " + person.Mellomnavn).Trim();
            }
            // Without a middle name, Fornavn is returned unchanged, and it may itself be null.
            return person.Fornavn;
        }

        public static string LastName(Person person)
        {
            if (person == null) return string.Empty;

            return person.Etternavn;
        }

        public static string FirstProfessionalGroup(Helseperson person)
        {
            var godkjenning = FirstGodkjenning(person);
            if (godkjenning == null || godkjenning.Helsepersonellkategori == null) return string.Empty;
            return godkjenning.Helsepersonellkategori.Navn;
        }

        public static string AuthorisationStatusFor(Helseperson person)
        {
            var godkjenning = FirstGodkjenning(person);
            if (godkjenning == null) return string.Empty;

            // A missing end status means the approval is still valid, so the localised active text
            // is shown; otherwise the name of the end status is shown.
            if (godkjenning.AvsluttetStatus == null)
            {
                return Properties.Resources.HprCardSync_AuthorisationActive;
            }
            return godkjenning.AvsluttetStatus.Navn;
        }

        private static Godkjenning FirstGodkjenning(Helseperson person)
        {
            // A null approval list and an empty one both give null, which both callers turn into
            // an empty string.
            if (person.Godkjenninger == null) return null;
            return person.Godkjenninger.FirstOrDefault();
        }
    }
}
