using System;
using System.Globalization;
using System.Linq;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A personal identification number held as its birth date and the extra digits after it.
    /// ToString gives the full form yyyyMMdd followed by the extra digits ("194512241234"); the
    /// country's own written form is parsed by Parse with that country's culture.
    /// </summary>
    [DataContract]
    public class PersonalIdentification : IEquatable<PersonalIdentification>
    {
        public PersonalIdentification()
        {
        }

        public PersonalIdentification(DateTime birthDate, string extraDigits)
        {
            BirthDate = birthDate;
            ExtraDigits = extraDigits;
        }

        [DataMember(Order = 0)]
        public DateTime BirthDate { get; set; }

        [DataMember(Order = 1)]
        public string ExtraDigits { get; set; }

        public int Year => BirthDate.Year;

        public bool AreExtraDigitsSpecified => !string.IsNullOrWhiteSpace(ExtraDigits);

        /// <summary>
        /// The number with its extra digits hidden, for logs: "19451224****".
        /// </summary>
        public string Mask() => BirthDate.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + new string('*', (ExtraDigits ?? string.Empty).Length);

        /// <summary>
        /// The number written as the current culture's country writes it (the form that
        /// ParseUsingCurrentThreadCulture reads).
        /// </summary>
        public string ToIdFormattedString() => ToString(CultureInfo.CurrentCulture.Name);

        /// <summary>
        /// The number written as the given culture's country writes it (the form Parse reads).
        /// </summary>
        public string ToString(string cultureName)
        {
            var extra = ExtraDigits ?? string.Empty;
            switch ((cultureName ?? string.Empty).ToLowerInvariant())
            {
                case "fi-fi":
                case "sv-fi":
                    var centurySign = BirthDate.Year < 1900 ? "+" : BirthDate.Year < 2000 ? "-" : "A";
                    return BirthDate.ToString("ddMMyy", CultureInfo.InvariantCulture) + centurySign + extra;
                case "nb-no":
                case "nn-no":
                case "no":
                    return BirthDate.ToString("ddMMyy", CultureInfo.InvariantCulture) + extra;
                case "is-is":
                case "da-dk":
                    return BirthDate.ToString("ddMMyy", CultureInfo.InvariantCulture) + "-" + extra;
                default:
                    return BirthDate.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + "-" + extra;
            }
        }

        public override string ToString() => BirthDate.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + ExtraDigits;

        public static PersonalIdentification ParseUsingCurrentThreadCulture(string value) =>
            Parse(value, CultureInfo.CurrentCulture.Name);

        /// <summary>
        /// Reads the written form used in the culture's country:
        /// Sweden yyyyMMdd-XXXX, yyyyMMddXXXX, yyMMdd-XXXX (a '+' instead of '-' means 100 years or older);
        /// Norway ddMMyyXXXXX; Finland ddMMyyCXXXX (C: '+' 1800s, '-' 1900s, 'A' 2000s);
        /// Iceland ddMMyy-XXXX (the last digit gives the century: 8, 9, 0);
        /// Denmark ddMMyy-XXXX. Throws FormatException when the text does not fit.
        /// </summary>
        public static PersonalIdentification Parse(string value, string cultureName)
        {
            if (string.IsNullOrWhiteSpace(value)) throw new FormatException("The personal identification number is empty.");
            var text = value.Trim();
            var culture = (cultureName ?? string.Empty).ToLowerInvariant();

            switch (culture)
            {
                case "fi-fi":
                case "sv-fi":
                {
                    if (text.Length != 11) break;
                    int century;
                    switch (char.ToUpperInvariant(text[6]))
                    {
                        case '+': century = 1800; break;
                        case '-': century = 1900; break;
                        case 'A': century = 2000; break;
                        default: throw Invalid(value);
                    }
                    return new PersonalIdentification(Date(text.Substring(0, 6), "ddMMyy", century, value), text.Substring(7));
                }
                case "nb-no":
                case "nn-no":
                case "no":
                {
                    var digits = text.Replace(" ", string.Empty);
                    if (digits.Length != 11 || !digits.All(char.IsDigit)) break;
                    return new PersonalIdentification(Date(digits.Substring(0, 6), "ddMMyy", null, value), digits.Substring(6));
                }
                case "is-is":
                {
                    var digits = text.Replace("-", string.Empty);
                    if (digits.Length != 10 || !digits.All(char.IsDigit)) break;
                    var century = digits[9] == '8' ? 1800 : digits[9] == '9' ? 1900 : 2000;
                    return new PersonalIdentification(Date(digits.Substring(0, 6), "ddMMyy", century, value), digits.Substring(6));
                }
                case "da-dk":
                {
                    var digits = text.Replace("-", string.Empty);
                    if (digits.Length != 10) break;
                    return new PersonalIdentification(Date(digits.Substring(0, 6), "ddMMyy", null, value), digits.Substring(6));
                }
                default:
                {
                    // Swedish form, also the stored form of every country.
                    var hundredOrOlder = text.Contains('+');
                    var digits = text.Replace("-", string.Empty).Replace("+", string.Empty);
                    if (digits.Length == 12)
                        return new PersonalIdentification(Date(digits.Substring(0, 8), "yyyyMMdd", null, value), digits.Substring(8));
                    if (digits.Length == 10)
                    {
                        var date = Date(digits.Substring(0, 6), "yyMMdd", null, value);
                        if (hundredOrOlder) date = date.AddYears(-100);
                        return new PersonalIdentification(date, digits.Substring(6));
                    }
                    if (digits.Length == 8)
                        return new PersonalIdentification(Date(digits, "yyyyMMdd", null, value), string.Empty);
                    break;
                }
            }
            throw Invalid(value);
        }

        private static FormatException Invalid(string value) => new FormatException($"'{value}' is not a valid personal identification number.");

        /// <summary>
        /// Two-digit years take the given century, or else the latest century that does not put
        /// the date in the future.
        /// </summary>
        private static DateTime Date(string text, string format, int? century, string value)
        {
            if (format == "yyyyMMdd")
            {
                if (!DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, out var full)) throw Invalid(value);
                return full;
            }
            var ddMM = format == "ddMMyy" ? text.Substring(0, 4) : text.Substring(4, 2) + text.Substring(2, 2);
            var yy = int.Parse(format == "ddMMyy" ? text.Substring(4, 2) : text.Substring(0, 2), CultureInfo.InvariantCulture);
            var year = century.HasValue ? century.Value + yy : (DateTime.Today.Year / 100) * 100 + yy;
            if (!DateTime.TryParseExact(ddMM + year.ToString("0000", CultureInfo.InvariantCulture), "ddMMyyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out var date)) throw Invalid(value);
            if (!century.HasValue && date > DateTime.Today) date = date.AddYears(-100);
            return date;
        }

        public bool Equals(PersonalIdentification other) =>
            other != null && BirthDate.Date == other.BirthDate.Date && string.Equals(ExtraDigits ?? string.Empty, other.ExtraDigits ?? string.Empty, StringComparison.OrdinalIgnoreCase);

        public override bool Equals(object obj) => Equals(obj as PersonalIdentification);

        public override int GetHashCode() => BirthDate.Date.GetHashCode() ^ (ExtraDigits ?? string.Empty).ToUpperInvariant().GetHashCode();
    }
}
