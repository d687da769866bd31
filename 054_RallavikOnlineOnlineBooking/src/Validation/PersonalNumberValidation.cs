/*
 * Validates Finnish, Norwegian and Swedish national identity numbers, given either as raw strings
 * or as PersonalIdentification objects, and derives sex and birth date from them. The abstract
 * base supplies the age checks IsChild and IsInValidDateRange, which first call the subclass's
 * Validate and then its TryGetDate. In each subclass, Validate(PersonalIdentification) rebuilds
 * the country's string form from BirthDate and ExtraDigits and passes it to the string Validate,
 * so both overloads go through one regex. GetSex validates first, then reads the parity of a digit
 * whose position depends on the country.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Validation
{
    using System.Globalization;
    using System.Text.RegularExpressions;

    using Rallavik.Online.OnlineBooking.Model;

    public abstract class PersonalNumberValidation : IPersonalNumberValidator
    {
        /// <summary>
        /// 0 = invalid, 1 = male, 2 = female
        /// </summary>
        /// <param name="pPersonalNumber"></param>
        /// <returns></returns>
        public abstract int GetSex(string pPersonalNumber);

        public abstract bool Validate(string pPersonalNumber);

        public abstract int GetSex(PersonalIdentification pPersonalNumber);

        public abstract bool Validate(PersonalIdentification pPersonalNumber);

        public abstract bool TryGetDate(string pPersonalNumber, out DateTime birthDate);

        /// <summary>
        /// Compares against now minus eighteen years without calling Validate. Someone born exactly
        /// eighteen years before this moment is no longer a child, because the comparison is
        /// strict.
        /// </summary>
        public bool IsChild(PersonalIdentification pPersonalNumber)
        {
            var isChild = DateTime.Now.AddYears(-18) < pPersonalNumber.BirthDate;
            return isChild;
        }

        public bool IsChild(string pPersonalNumber)
        {
            // An invalid string throws ArgumentException here, whereas GetSex returns the invalid
            // result instead.
            if (!Validate(pPersonalNumber))
                throw new ArgumentException("Invalid personal number format");

            DateTime birthDate;
            // TryGetDate can still fail after Validate passes, and that gives false. On
            // NorwegianPersonalNumberValidation this call throws NotSupportedException.
            if (!TryGetDate(pPersonalNumber, out birthDate))
                return false;

            var isChild = DateTime.Now.AddYears(-18) < birthDate;
            return isChild;
        }

        public bool IsInValidDateRange(string pPersonalNumber)
        {
            if (!Validate(pPersonalNumber))
                throw new ArgumentException("Invalid personal number format");

            DateTime birthDate;
            if (!TryGetDate(pPersonalNumber, out birthDate))
                return false;

            // Accepts births from 1 January 1900 up to, but not including, now. A Finnish number
            // with the '+' sign parses to an 18xx year and so returns false here.
            var isValid = birthDate >= new DateTime(1900, 1, 1);
            isValid = isValid && birthDate < DateTime.Now;
            return isValid;
        }
    }

    /// <summary>
    /// Validates finnish personalnumber
    /// </summary>
    public class FinnishPersonalNumberValidation : PersonalNumberValidation
    {
        /// <summary>
        /// 0 = invalid, 1 = male, 2 = female
        /// </summary>
        /// <param name="pPersonalNumber"></param>
        /// <returns></returns>
        public override int GetSex(string pPersonalNumber)
        {
            if (!Validate(pPersonalNumber))
                return (int)PersonalNumberValidationResult.Invalid;

            int uniqueNumber;
            // In the 11-character form, index 6 is the century sign and indexes 7 to 9 are the
            // individual number. For example, "150385-246X" gives 246, which is even, so female.
            if (!int.TryParse(pPersonalNumber.Substring(7, 3), out uniqueNumber))
                return (int) PersonalNumberValidationResult.Invalid;
            
            return uniqueNumber%2 == 0 ? (int)PersonalNumberValidationResult.IsFemale : (int)PersonalNumberValidationResult.IsMale;
        }

        public override bool Validate(string pPersonalNumber)
        {
            if (string.IsNullOrEmpty(pPersonalNumber))
                return false;

            if (pPersonalNumber.Length != 11)
                return false;


            // Four segments:
            // - [dd mm yy]  date of birth
            // - [-, +, A]   year of birth +1800, 1900, 2000 respectively
            // - [000]       individual number, odd male, even female
            // - [0]         control character
            // Source: wiki.http://en.wikipedia.org/wiki/National_identification_number#Finland

            var format = new Regex(@"\b(0[1-9]|[12]\d|3[01])(0[1-9]|1[0-2])\d{2}[-+aA]\d{3}\w\b$");
            // The regex allows day 30 or 31 in any month and any letter, digit or underscore as
            // the last character. TryGetDate below builds a real DateTime, which rejects
            // "310285-123X" because February has no 31st day.
            if (!format.IsMatch(pPersonalNumber))
                return false;

            DateTime birthDate;
            if (!TryGetDate(pPersonalNumber, out birthDate))
                return false;


            return true;
        }

        public override int GetSex(PersonalIdentification pPersonalNumber)
        {
            if (!Validate(pPersonalNumber))
                return (int)PersonalNumberValidationResult.Invalid;

            int uniqueNumber;
            // ExtraDigits starts with the three-digit individual number, the same digits the
            // string overload reads at index 7.
            if(!int.TryParse(pPersonalNumber.ExtraDigits.Substring(0, 3), out uniqueNumber))
                return (int)PersonalNumberValidationResult.Invalid;

            return uniqueNumber%2 == 0 ? (int)PersonalNumberValidationResult.IsFemale : (int)PersonalNumberValidationResult.IsMale;
        }

        public override bool Validate(PersonalIdentification pPersonalNumber)
        {
            var centuryChar = "";
            
            try
            {
                // The first two characters of the year text pick the sign, so 1985 gives "19" and
                // '-'. Text shorter than two characters makes Substring throw, and the catch turns
                // that into false. Any other prefix returns false from the default case.
                var val = pPersonalNumber.Year.ToString().Substring(0, 2);
                switch (val)
                {
                    case "18":
                        centuryChar = "+";
                        break;

                    case "19":
                        centuryChar = "-";
                        break;

                    case "20":
                        centuryChar = "A";
                        break;

                    default:
                        return false;
                }
                // For example, BirthDate 15 March 1985 with ExtraDigits "246X" gives
                // "150385-246X". ExtraDigits must be four characters for the length check of 11 to
                // pass.
                return Validate(pPersonalNumber.BirthDate.ToString("ddMMyy") + centuryChar + pPersonalNumber.ExtraDigits);
            }
            catch (ArgumentOutOfRangeException pEx)
            {
                return false;
            }
        }

        public override bool TryGetDate(string pPersonalNumber, out DateTime birthDate)
        {
            birthDate = DateTime.MinValue;
            // Index 6 must exist before it is read. A null string throws here, since this method
            // has no null check as Validate does.
            if (pPersonalNumber.Length < 7)
                return false;

            var centuryChar = pPersonalNumber[6];

            int day;
            if (!int.TryParse(pPersonalNumber.Substring(0, 2), out day))
                return false;

            int mount;
            if (!int.TryParse(pPersonalNumber.Substring(2, 2), out mount))
                return false;

            int year;
            if (!int.TryParse(pPersonalNumber.Substring(4, 2), out year))
                return false;

            
            // Lower-case 'a' is accepted too, matching [aA] in Validate's regex. For example,
            // "150385-246X" gives 1900 + 85 = 1985.
            switch (centuryChar)
            {
                case '+':
                    year = 1800 + year;
                    break;

                case '-':
                    year = 1900 + year;
                    break;

                case 'A':
                case 'a':
                    year = 2000 + year;
                    break;
                default:
                    return false;

            }

            // see if we have a valid date
            try
            {
                // The constructor throws for a day the month lacks, such as 30 February, and the
                // catch turns that into false.
                birthDate = new DateTime(year, mount, day);
            }
            catch (ArgumentOutOfRangeException)
            {
                return false;
            }

            return true;
        }
    }

    /// <summary>
    /// Validates norwegian personalnumber
    /// </summary>
    public class NorwegianPersonalNumberValidation : PersonalNumberValidation
    {
        /// <summary>
        /// 0 = invalid, 1 = male, 2 = female
        /// </summary>
        /// <param name="pPersonalNumber"></param>
        /// <returns></returns>
        public override int GetSex(PersonalIdentification pPersonalNumber)
        {
            if (!Validate(pPersonalNumber))
                return 0;

            int uniqueNumber;
            // Reads the first three of the five digits that follow the date in the string form.
            if (!int.TryParse(pPersonalNumber.ExtraDigits.Substring(0, 3), out uniqueNumber))
                return (int) PersonalNumberValidationResult.Invalid;

            // Here parity follows the Finnish and Swedish classes: an even number gives
            // female.
            return uniqueNumber%2 == 0 ? (int) PersonalNumberValidationResult.IsFemale : (int) PersonalNumberValidationResult.IsMale;
        }

        public override bool Validate(PersonalIdentification pPersonalNumber)
        {
            try
            {
                // The format string "ddMMyy" gives two year digits, followed directly by the
                // extra digits, matching the digit-only string Validate regex.
                return Validate(pPersonalNumber.BirthDate.ToString("ddMMyy") + pPersonalNumber.ExtraDigits);
            }
            catch (ArgumentOutOfRangeException pEx)
            {
                return false;
            }
        }

        public override bool TryGetDate(string pPersonalNumber, out DateTime birthDate)
        {
            // The base IsChild(string) and IsInValidDateRange(string) reach this throw for any
            // string that passes Validate.
            throw new NotSupportedException();
        }

        public override int GetSex(string pPersonalNumber)
        {
            // For this country, sex can only be read through the PersonalIdentification overload.
            throw new NotSupportedException();
        }

        public override bool Validate(string pPersonalNumber)
        {
            if (string.IsNullOrEmpty(pPersonalNumber))
                return false;

            // Strings shorter than 8 characters fail here; the regex anchors then fix what follows
            // the month.
            if (pPersonalNumber.Length < 8)
                return false;

            // 8 digits plus dash(-) plus the last 2 digits in the year
            // Segments
            // (0[1-9]|1[0-9]|2[0-9]|3[0-1])+    - day
            // (0[1-9]|1[0-2])+ 				 - month 
            // \d{2} 					 - 2 last digits in year
            // \d{5}                             - 5 digit serial number,
            //                                     odd=male
            //                                     even=female


            var format =
                new Regex(
                    "^(0[1-9]|1[0-9]|2[0-9]|3[0-1])+(0[1-9]|1[0-2])+\\d{2}\\d{5}$");

            // The regex needs day and month pairs followed by exactly seven digits: two for the
            // year and five for the serial. For example, "01028012345" reads as day 01, month 02,
            // year 80 and serial 12345.
            if (!format.IsMatch(pPersonalNumber))
                return false;

            return true;
        }
    }

    /// <summary>
    /// SWEDISH PARSONAL NUMBER, elskikvittering Personnummer
    /// </summary>
    public class SwedishPersonalNumberValidation : PersonalNumberValidation
    {
        /// <summary>
        /// 0 = invalid, 1 = male, 2 = female
        /// </summary>
        /// <param name="pPersonalNumber"></param>
        /// <returns></returns>
        public override int GetSex(PersonalIdentification pPersonalNumber)
        {
            if (!Validate(pPersonalNumber))
                return (int)PersonalNumberValidationResult.Invalid;

            int uniqueNumber;
            // ExtraDigits holds the four digits after the dash. Their third digit decides sex, the
            // same digit the string overload reads at index 11.
            if (!int.TryParse(pPersonalNumber.ExtraDigits.Substring(2, 1), out uniqueNumber))
                return (int)PersonalNumberValidationResult.Invalid;

            return uniqueNumber % 2 == 0 ? (int)PersonalNumberValidationResult.IsFemale : (int)PersonalNumberValidationResult.IsMale;
        }

        public override int GetSex(string pPersonalNumber)
        {
            if (!Validate(pPersonalNumber))
                return (int)PersonalNumberValidationResult.Invalid;

            int uniqueNumber;
            // In "yyyyMMdd-NNNN", index 8 is the dash and indexes 9 to 12 are the four digits. For
            // example, "19850315-1234" reads 3, which is odd, so male.
            if (!int.TryParse(pPersonalNumber.Substring(11, 1), out uniqueNumber))
                return (int)PersonalNumberValidationResult.Invalid;

            return uniqueNumber % 2 == 0 ? (int)PersonalNumberValidationResult.IsFemale : (int)PersonalNumberValidationResult.IsMale;
        }

        public override bool Validate(string pPersonalNumber)
        {
            if (string.IsNullOrEmpty(pPersonalNumber))
                return false;

            // Only the full 13-character form with a four-digit year passes; a short form without
            // the century fails.
            if (pPersonalNumber.Length != 13)
                return false;

            var format = new Regex(
                @"^(((\d{4})(0[13578]|10|12)(0[1-9]|[12][0-9]|3[01]))|((\d{4})(0[469]|11)([0][1-9]|[12][0-9]|30))|((\d{4})(02)(0[1-9]|1[0-9]|2[0-8]))|(([02468][048]00)(02)(29))|(([13579][26]00) (02)(29))|(([0-9][0-9][0][48])(02)(29))|(([0-9][0-9][2468][048])(02)(29))|(([0-9][0-9][13579][26])(02)(29))){1}(-\d{4}){1}$"
                );
            // The date part encodes month lengths: 31 days for 01, 03, 05, 07, 08, 10 and 12, 30
            // for 04, 06, 09 and 11, and 28 for February. It allows 29 February only for leap-year
            // digit patterns, and a dash and four digits must follow.
            if (!format.IsMatch(pPersonalNumber))
                return false;

            return true;
        }

        public override bool Validate(PersonalIdentification pPersonalNumber)
        {
            try
            {
                // The custom format "yyy" writes at least three year digits, so a year such as
                // 1985 appears in full. For example, this gives "19850315-1234".
                return Validate(pPersonalNumber.BirthDate.ToString("yyyMMdd") + "-" + pPersonalNumber.ExtraDigits);
            }
            catch (ArgumentOutOfRangeException pEx)
            {
                return false;
            }
        }

        public override bool TryGetDate(string pPersonalNumber, out DateTime birthDate)
        {
            // Substring throws for strings shorter than 8 characters. The base class calls this
            // only after Validate has accepted a 13-character string.
            var date = pPersonalNumber.Substring(0, 8);

            // The exact yyyyMMdd pattern with the invariant culture returns false for an
            // unparseable date rather than throwing.
            return DateTime.TryParseExact(date, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None,
                                          out birthDate);
        }
    }
}
