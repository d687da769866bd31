/*
 * Validates a digit string with the Luhn check, walking from the right, mapping every second digit
 * through MultipliersLookup and summing.
 */
namespace Rallavik.Online.Infrastructure.Utils.SSN
{
    public class LuhnAlgorithm
    {
        private static readonly int[] MultipliersLookup = { 0, 2, 4, 6, 8, 1, 3, 5, 7, 9 };

        public static bool CheckDigits(string digits)
        {
            if (string.IsNullOrWhiteSpace(digits)) return false;
            var shouldMultiply = true;
            var sum = 0;
            for (var i = digits.Length - 1; i >= 0; i--)
            {
                var nextDigit = digits[i] - '0';
                if (nextDigit < 0 || nextDigit > 9) return false;
                // Flipping before use leaves the rightmost digit unmapped.
                shouldMultiply = !shouldMultiply;
                sum += shouldMultiply ? MultipliersLookup[nextDigit] : nextDigit;
            }

            // A zero sum fails, so a string of only zeros is rejected.
            return sum != 0 && sum % 10 == 0;
        }
    }
}
