using System.Text.RegularExpressions;

namespace OPUS.BusinessLogic.Helpers
{
    /// <summary>
    /// Validates user input for an HPR number. Empty input is considered valid.
    /// </summary>
    public static class HprNumberValidator
    {
        /// <summary>
        /// Allows any length and leading zeros. Note that in .NET, $ also matches before a final
        /// newline.
        /// </summary>
        private static readonly Regex Pattern = new Regex(@"^[0-9]+$");

        /// <summary>
        /// Returns true when <paramref name="value"/> is either empty or
        /// consists of at least one decimal digit. Surrounding whitespace
        /// is ignored.
        /// </summary>
        public static bool IsValid(string value, out string errorMessage)
        {
            errorMessage = null;

            // Only null or "" short-circuit. A whitespace-only value trims to "" and fails the
            // pattern.
            if (string.IsNullOrEmpty(value))
            {
                return true;
            }

            // Trimming happens before matching, so " 123 " is valid, but only the validity is
            // returned, not the trimmed number.
            var trimmed = value.Trim();
            if (!Pattern.IsMatch(trimmed))
            {
                errorMessage = Properties.Resources.HprNumberValidator_Invalid;
                return false;
            }


            return true;
        }
    }
}
