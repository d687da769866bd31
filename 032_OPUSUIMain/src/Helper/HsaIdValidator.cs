/*
 * Checks an HSA-ID and returns false with a Swedish message for the first failed check, length
 * before pattern; a null or empty value counts as valid.
 */
using System;
using System.Text.RegularExpressions;

namespace OPUS.UI.Main.Helper
{
    internal static class HsaIdValidator
    {
        /// <summary>
        /// Checked before the pattern, so an overlong value gets the length message even if it
        /// would also fail the pattern.
        /// </summary>
        const int MaxLength = 31;

        /// <summary>
        /// En bra och snygg Regexp för att minimera skippade valideringssteg.
        /// </summary>
        private static readonly Regex Pattern = new Regex(@"^[S][E][0-9]{10,12}\-[a-zA-Z0-9]*$");

        internal static bool IsValid(string value, out string errorMessage)
        {
            errorMessage = null;

            // An empty field is accepted here, so callers that need a value must check for it
            // themselves.
            if (String.IsNullOrEmpty(value))
            {
                return true;
            }

            if (value.Length > MaxLength)
            {
                errorMessage = "Ett giltigt HSA-ID är 31 tecken långt eller kortare.";
                return false;
            }

            // The pattern needs "SE", 10 to 12 digits, a hyphen, then any number of ASCII letters
            // or digits, none included; e.g. "SE1234567890-A1" (15 characters) passes.
            if (!Pattern.IsMatch(value))
            {
                errorMessage = "För ett giltigt HSA-ID ska det:" +
                                "\n- Börja på 'SE'," +
                                "\n- Sedan ha 10 till 12 siffror följt av bindestreck (-),"+
                                "\n- Och sedan variabelt antal siffror/bokstäver upp till max 31 tecken.";
                return false;
            }

            return true;
        }
    }
}
