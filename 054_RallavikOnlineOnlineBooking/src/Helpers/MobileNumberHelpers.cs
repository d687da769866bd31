/*
 * Normalizes free-form phone numbers into international "+" form for a chosen country, and masks
 * numbers for display. Check strips everything but digits and a leading plus. It then tries, in
 * turn, an already international number, one that already starts with the country's dialing code,
 * and a local number that gets the code prepended; anything else yields null. GetDialingCode
 * returns an empty code for a null or unlisted country, and IsInternational is also public for
 * outside callers.
 */
using System;
using System.Linq;
using Rallavik.Online.OnlineBooking.Enums;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Helpers
{
    public static class MobileNumberHelpers
    {
        private static readonly string AllowedChars = "01234567890+";

        public static string Check(string phoneNumber, Country? country)
        {
            // Blank input yields null here, while MaskPhoneNumber returns an empty string for the
            // same input.
            if (string.IsNullOrWhiteSpace(phoneNumber))
                return null;

            string number = phoneNumber.Trim();
            number = RemoveInvalidCharacters(number);
            string dialingCode = GetDialingCode(country);

            if (IsInternational(number))
            {
                // The "00" prefix is swapped for a plus, so "0046701234567" becomes
                // "+46701234567".
                if (number.StartsWith("00")) return "+" + number.Remove(0, 2);
                return number;
            }

            // With an empty dialing code (null or unlisted country), every non-international
            // number passes this test and just gets a plus. The Norway exclusion stops an
            // eight-digit national number such as "47123456" from being read as already carrying
            // the code; below it becomes "+4747123456".
            if (number.StartsWith(dialingCode) && !(country == Country.Norway && number.Length == 8))
                return "+" + number;

            // For Sweden, "070-123 45 67" filters to "0701234567" and is local because its second
            // character is '7'. It leaves as "+46701234567". Norway skips the local test, so any
            // remaining digits get the code.
            if (IsLocal(number) || country == Country.Norway)
            {
                number = number.TrimStart('0');
                number = "+" + dialingCode + number;
                return number;
            }

            return null;
        }

        public static string MaskPhoneNumber(string phoneNumber)
        {
            if (string.IsNullOrWhiteSpace(phoneNumber))
                return string.Empty;

            // Masking turns all but the last four kept characters into asterisks, plus sign
            // included. For example, "+46 70 123" filters to "+4670123" and returns "****0123".
            var processedNumber = RemoveBadCharacters(phoneNumber);
            processedNumber = processedNumber.TrimEnd('-', '+');

            // With fewer than four usable characters, the caller's original string comes back
            // unmasked.
            if (processedNumber.Length < 4)
                return phoneNumber;

            var hiddenNumber = new StringBuilder(processedNumber);

            int maskedLength = hiddenNumber.Length - 4;
            hiddenNumber.Remove(0, maskedLength);
            hiddenNumber.Insert(0, "*", maskedLength);

            return hiddenNumber.ToString();
        }

        private static string RemoveBadCharacters(string value)
        {
            return new string(value
                .Where(c => AllowedChars.Contains(c))
                .ToArray());
        }

        private static string RemoveInvalidCharacters(string value)
        {
            var processedInput = new string(value
                .Where(c => AllowedChars.Contains(c))
                .ToArray());

            // A string shorter than two characters cannot hold a plus after the first position.
            if (processedInput.Length < 2)
                return processedInput;

            do
            {
                // The search starts at index 1 so a leading plus is kept and each later one is
                // dropped; "+46+70" becomes "+4670".
                var invalidIndex = processedInput.IndexOf('+', 1);

                if (invalidIndex > 0)
                    processedInput = processedInput.Remove(invalidIndex, 1);

            } while (processedInput.IndexOf('+', 1) > 0);

            return processedInput;
        }

        private static bool IsLocal(string number)
        {
            if (number.Length < 2)
                return false;

            string numberWithoutStart = number.Substring(1);

            if (numberWithoutStart.Any(c => !char.IsDigit(c)))
                return false;

            // A second character of '0', as in "00...", is never treated as local.
            return numberWithoutStart[0] != '0';
        }

        private static string GetDialingCode(Country? country)
        {
            switch (country)
            {
                case Country.Sweden:
                    return "46";

                case Country.Finland:
                    return "358";

                case Country.Norway:
                    return "47";

                case Country.Iceland:
                    return "354";

                default:
                    // Null and any other country give an empty code, which makes Check's
                    // dialing-code test match every number.
                    return "";
            }
        }

        public static bool IsInternational(string number)
        {
            if (string.IsNullOrWhiteSpace(number)) return false;

            if (number.StartsWith("+"))
                return number.TrimStart('+').All(char.IsDigit);

            if (number.StartsWith("00"))
            {
                string numberWithoutStart = number.Substring(2);

                if (numberWithoutStart.Length == 0 || numberWithoutStart.Any(c => !char.IsDigit(c))) return false;

                // "00" must be followed by at least one digit and not by a third zero, so
                // "0046..." qualifies and "000..." does not.
                return numberWithoutStart[0] != '0';
            }

            return false;
        }
    }
}
