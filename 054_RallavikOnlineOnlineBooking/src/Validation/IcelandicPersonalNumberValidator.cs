using System;
using System.Globalization;
using System.Linq;

using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Validation
{
    /// <summary>
    /// Validates icelandic personalnumber (kennitala) for TenantCountry.Iceland, in the shape of the
    /// other countries' PersonalNumberValidation: ddMMyy-NNKC, where K is the check digit (weights 3 2 7 6 5 4 3 2 over
    /// the first eight digits, modulo 11) and C the century (8 1800s, 9 1900s, 0 2000s), as PersonalIdentification reads it.
    /// </summary>
    public class IcelandicPersonalNumberValidator : PersonalNumberValidation
    {
        private static readonly int[] Weights = { 3, 2, 7, 6, 5, 4, 3, 2 };

        /// <summary>
        /// The number holds no sex, as the Norwegian string form holds none.
        /// </summary>
        public override int GetSex(string pPersonalNumber)
        {
            throw new NotSupportedException();
        }

        public override int GetSex(PersonalIdentification pPersonalNumber)
        {
            throw new NotSupportedException();
        }

        public override bool Validate(string pPersonalNumber)
        {
            if (string.IsNullOrEmpty(pPersonalNumber))
                return false;

            var digits = pPersonalNumber.Replace("-", string.Empty);
            if (digits.Length != 10 || !digits.All(char.IsDigit))
                return false;

            DateTime birthDate;
            if (!TryGetDate(pPersonalNumber, out birthDate))
                return false;

            var rest = 11 - Enumerable.Range(0, 8).Sum(i => (digits[i] - '0') * Weights[i]) % 11;
            // A rest of 10 is no digit: such numbers are not issued.
            return (rest == 11 ? 0 : rest) == digits[8] - '0';
        }

        public override bool Validate(PersonalIdentification pPersonalNumber)
        {
            return pPersonalNumber != null && Validate(pPersonalNumber.ToString("is-IS"));
        }

        public override bool TryGetDate(string pPersonalNumber, out DateTime birthDate)
        {
            birthDate = DateTime.MinValue;
            var digits = pPersonalNumber.Replace("-", string.Empty);
            if (digits.Length != 10)
                return false;

            int century;
            switch (digits[9])
            {
                case '8': century = 1800; break;
                case '9': century = 1900; break;
                case '0': century = 2000; break;
                default: return false;
            }

            int year;
            if (!int.TryParse(digits.Substring(4, 2), out year))
                return false;

            return DateTime.TryParseExact(digits.Substring(0, 4) + (century + year).ToString("0000", CultureInfo.InvariantCulture), "ddMMyyyy",
                                          CultureInfo.InvariantCulture, DateTimeStyles.None, out birthDate);
        }
    }
}
