/*
 * Converts between representations used around Norwegian person ids: int day counts and DateTime,
 * ids and birth dates, and ids and their type letter. ToFodselsnummer(string) strips spaces and
 * hyphens, then uses Validator to classify an 11-digit id and rewrites D and H forms into plain
 * fodselsnummer digits. ToDateOfBirth(string) runs that normalisation first, then lets
 * GetBirthDateFromFNummer derive the date from the individnummer and two-digit year. Failures
 * surface as SSNNegativeAppRecException or DateConvertionException with Norwegian messages.
 * GetBirthDateFromFNummer and ToTypeOfId instead return null.
 */
using System;
using System.Text;
using System.Globalization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
	/// <summary>
	/// Provides conversion of data between different representations.
	/// </summary>
    public class Converter
    {
        /// <summary>
        /// Day zero for the int day counts; both conversion methods below measure from it.
        /// </summary>
        private static readonly DateTime _dateTimeRef = new DateTime(1800, 12, 28);
        
        public static DateTime ConvertClarionToMicrosoftDate(int clarionDate)
        {
            try
            {
                // The int becomes whole days, so 4 lands four days after the reference, in the
                // following year, and negative values go backwards. A count too large for
                // TimeSpan, or a sum outside DateTime's range, throws ArgumentOutOfRangeException,
                // which is rewrapped below as a plain Exception.
                TimeSpan ts = new TimeSpan(clarionDate, 0, 0, 0);
                return _dateTimeRef + ts;
            }
            catch (ArgumentOutOfRangeException)
            {
                throw new Exception(String.Format("Kan ikke konvertere Clarion dato [{0}] til DateTime", clarionDate));
            }
        }

        public static int ConvertMicrosoftToClarionDate(DateTime date)
        {
            // TimeSpan.Days truncates toward zero, so the time of day is dropped and a moment half
            // a day before the reference still gives 0.
            return (date - _dateTimeRef).Days;
        }

        /// <summary>
        /// Removes space and dash characters from norwegian person id (fodselsnummer)
        /// </summary>
        /// <param name="fodselsnummer">norwegian person id to clean up</param>
        /// <returns>person id without spaces and "-"</returns>
        public static string CleanUpFodselsnummer(string fodselsnummer)
        {
            // Null and empty come back unchanged. Only spaces and hyphens are removed, so "150385
            // 123-45" becomes "15038512345".
            if (string.IsNullOrEmpty(fodselsnummer))
            {
                return fodselsnummer;
            }
            return fodselsnummer.Replace(" ", "").Replace("-", "");
        }

        /// <summary>
        /// Converts fodselsnummer to date of birth with given format.
        /// </summary>
        /// <param name="fodselsnummer"></param>
        /// <param name="format"></param>
        /// <returns>Foedselsdato for this fornr</returns>
        public static string ToDateOfBirth(string fodselsnummer, string format)
        {
            // Exceptions from ToDateOfBirth(string) pass through; format is applied in the current
            // culture.
            return ToDateOfBirth(fodselsnummer).ToString(format);
        }

        public static DateTime? GetBirthDateFromFNummer(string fodselsnummer)
        {
            DateTime? dateofbirth = null;

            bool isOneComplement = true;

            // Indices 6-8 give the individnummer, and indices 4-5 (the local called monthString)
            // give the last two year digits. Indices 2-3 become the month and 0-1 the day in the
            // yyyyMMdd string below. Input shorter than nine characters, or non-digits at these
            // positions, throws instead of returning null.
            string individnummerString = fodselsnummer.Substring(6, 3);
            string monthString = fodselsnummer.Substring(4, 2);
            int month = Int32.Parse(monthString);

            int individnummer = Int32.Parse(individnummerString);
            string century = string.Empty;
            // The first matching range picks the century: individnummer 123 with year digits 85
            // takes the second branch and builds "1985". Uncovered combinations clear
            // isOneComplement and the result stays null. Examples are 750-899 with year digits 40
            // or more, or 600 with year digits 45.
            if (individnummer >= 500 && individnummer <= 749 && month > 54)
            {
                century = "18" + monthString;
            }
            else if (individnummer >= 000 && individnummer <= 499)
            {
                century = "19" + monthString;
            }
            else if (individnummer >= 900 && individnummer <= 999 && month > 39)
            {
                century = "19" + monthString;
            }
            else if (individnummer >= 500 && individnummer <= 999 && month < 40)
            {
                century = "20" + monthString;
            }
            else
                isOneComplement = false;

            if (isOneComplement)
            {
                string day = fodselsnummer.Substring(0, 2);
                string year = fodselsnummer.Substring(2, 2);

                DateTime birthDate;

                string dateString = century +
                                    year +
                                    day;

                // TryParseExact with the invariant culture rejects impossible dates, such as a
                // D-nummer day that was never reduced, leaving null instead of throwing.
                if (DateTime.TryParseExact(dateString, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out birthDate))
                {
                    dateofbirth = birthDate;
                }
            }

            return dateofbirth;
        }

        /// <summary>
        /// Converts fodselsnummer to date of birth using ddMMyy format.
        /// </summary>
        /// <param name="fodselsnummer"></param>
        /// <returns>Foedselsdato for this fornr</returns>
        public static DateTime ToDateOfBirth(string fodselsnummer)
        {
            try
            {
                // Normalises D and H forms so the date digits are real. The catch rewraps failure
                // as DateConvertionException, and its message shows the input as passed in,
                // because the assignment never completed.
                fodselsnummer = ToFodselsnummer(fodselsnummer);
            }
            catch (SSNNegativeAppRecException ex)
            {
                throw new DateConvertionException(String.Format("Kan ikke konvertere ugyldig fødselsnummer/H-nummer/D-nummer [{0}] til fødselsdato", fodselsnummer), ex);
            }


            DateTime? dateofbirth = GetBirthDateFromFNummer(fodselsnummer);

            #region Negative test tweak

            // A null here means no century rule matched or the date did not parse. It is reported
            // as SSNNegativeAppRecException, not DateConvertionException.
            if (!dateofbirth.HasValue)
            {
                string monthString = fodselsnummer.Substring(4, 2);
                string individnummerString = fodselsnummer.Substring(6, 3);
                throw new SSNNegativeAppRecException(String.Format("Kan ikke konvertere fødselsnummer til fødselsdato.  Individnummer [{0}] med fødselsår [{1}] i fødselsnummer [{2}] er ugyldig",
                                                                   individnummerString,
                                                                   monthString,
                                                                   fodselsnummer));
            }

            #endregion

            return dateofbirth.Value;
        }

        /// <summary>
        /// Converts date of birth and person number to an valid fodselsnummer
        /// </summary>
        /// <param name="fodselsdato">fodselsdato in format ddMMyy</param>
        /// <param name="personnummer">norwegian person number, oddd or ohdd</param>
        /// <returns>valid fodselsnummer</returns>
        public static string ToFodselsnummer(string fodselsdato, string personnummer, bool validate)
        {
            // Either part null or empty yields null rather than an exception, even when validate
            // is true.
            if (string.IsNullOrEmpty(fodselsdato) ||
                string.IsNullOrEmpty(personnummer))
            {
                return null;
            }
            // Only the ends of each part are trimmed. Inner spaces or hyphens pass the Validator
            // checks, which clean their own copy, but stay in the returned string.
            string fodselsnummer = fodselsdato.Trim() + personnummer.Trim();

            // With validate false the concatenation is returned unchecked; with it true, any of
            // the three Validator forms is accepted.
            if (validate && 
                !(Validator.IsFodselsnummer(fodselsnummer) || Validator.IsHnummer(fodselsnummer) || Validator.IsDnummer(fodselsnummer)))
            {
                throw new SSNNegativeAppRecException(String.Format("Fødselsdato [{0}] og personnummer [{1}] kan ikke konverteres til gyldig fødselsnummer/H-nummer/D-nummer", fodselsdato, personnummer));
            }
            return fodselsnummer;
        }

        /// <summary>
        /// Converts dateOfBirth to date of birth with ddMMyy format.
        /// </summary>
        /// <param name="dateOfBirth"></param>
        /// <returns>Foedselsdato i ddMMyy format</returns>
        public static string ToDateOfBirth(DateTime dateOfBirth)
        {
            // ddMMyy gives day, month and last two year digits, each zero-padded to two places,
            // matching the first six digits of an id.
            return ToDateOfBirth(dateOfBirth, "ddMMyy");
        }
        public static string ToDateCentury(DateTime date)
        {
            string year = date.Year.ToString();
            
            // Takes the first two characters of the year's text: 1985 gives "19", 2005 gives "20".
            string century = year.Substring(0,2);

            return century;
        }

        public static string ToDateCentury(string fodselsnummer)
        {
            // Calling ToDateOfBirth to ensure a valid date of birth
            DateTime dateOfBirth = ToDateOfBirth(fodselsnummer);

            // Invalid ids never get here, because ToDateOfBirth(string) throws first.
            return ToDateCentury(dateOfBirth);
        }

        /// <summary>
        /// Converts dateOfBirth to date of birth with given format.
        /// </summary>
        /// <param name="dateOfBirth"></param>
        /// <returns>Foedselsdato for dateOfBirth</returns>
        public static string ToDateOfBirth(DateTime dateOfBirth, string format)
        {
            return dateOfBirth.ToString(format);
        }

        /// <summary>
        /// Converts D-nummer and H-verdi to fodselsnummer
        /// </summary>
        /// <param name="fodselsnummer"></param>
        /// <returns>Norsk fødselsnummer</returns>
        public static string ToFodselsnummer(string fodselsnummer)
        {
            // Fjerner mellomrom og bindestreker før lengde sjekkes:
            fodselsnummer = CleanUpFodselsnummer(fodselsnummer);
            
            // The builder is made from the cleaned string, so the D and H branches edit cleaned
            // digits.
            StringBuilder fodselsnummerBuilder = new StringBuilder(fodselsnummer);
            // Order matters: a plain fodselsnummer returns as is, and only otherwise are the D and
            // H rules tried.
            if (Validator.IsFodselsnummer(fodselsnummer))
            {
                return fodselsnummer;
            }
            else if (Validator.IsDnummer(fodselsnummer))
            {
                // IsDnummer requires a first digit from 4 to 7, so subtracting 4 leaves a single
                // digit 0-3 and "41..." becomes "01...". This Replace overload touches only index
                // 0.
                int dNummer = int.Parse(fodselsnummerBuilder[0].ToString());
                dNummer = dNummer - 4;
                fodselsnummerBuilder.Replace(fodselsnummerBuilder[0], char.Parse(dNummer.ToString()), 0, 1);
            }
            else if (Validator.IsHnummer(fodselsnummer))
            {
                // Zero-indexert plassering, "H-verdien"
                int hNummer = int.Parse(fodselsnummerBuilder[2].ToString());
                // IsHnummer requires the third digit to be 4 or 5, so it becomes 0 or 1; only
                // index 2 is replaced.
                hNummer = hNummer - 4;
                fodselsnummerBuilder.Replace(fodselsnummerBuilder[2], char.Parse(hNummer.ToString()), 2, 1);
            }
            else
            {
                // An 11-digit string that fits none of the forms is still returned unchanged, for
                // example one with wrong control digits. Only null, wrong length or non-digits
                // throw.
                if (Validator.IsValidNumberOfDigits(fodselsnummer, 11))
                {
                    return fodselsnummer;
                }
                else
                {
                    throw new SSNNegativeAppRecException(String.Format("Kan ikke konvertere ugyldig fødselsnummer/D-nummer/H-nummer [{0}] til gyldig fødselsnummer", fodselsnummer));
                }
            }

            return fodselsnummerBuilder.ToString();
        }

        /// <summary>
        /// Create foedselsnummer based on date of birth and 
        /// personnummer.
        /// </summary>
        /// <param name="dateOfBirth"></param>
        /// <param name="personNumber"></param>
        /// <returns></returns>
        public static string ToFodselsnummer(DateTime dateOfBirth, String personNumber)
        {
            try
            {
                // ddMMyy plus personNumber is normalised like any other id, so a D or H form built
                // this way is converted.
                return ToFodselsnummer(ToDateOfBirth(dateOfBirth) + personNumber);
            }
            catch (SSNNegativeAppRecException)
            {
                // The rethrow carries a new message, and the caught exception is not attached as
                // inner exception.
                throw new SSNNegativeAppRecException(String.Format("Fødselsdato [{0}] og personnummer [{1}] lager ikke ett gyldig fødselsnummer",
                                                                    dateOfBirth.ToShortDateString(),
                                                                    personNumber));
            }
        }

        /// <summary>
        /// Determines what type of id we have based on fodselsnummer/foedselsnummer.
        /// </summary>
        /// <param name="fodselsnummer"></param>
        /// <returns></returns>
        public static string ToTypeOfId(string fodselsnummer)
        {
            // Checks run in the order F, H, D, FH and the first match wins. Null means nothing
            // matched, including null or empty input.
            string typeOfId = null;
            if (Validator.IsFodselsnummer(fodselsnummer))
            {
                typeOfId = "F";
            }
            else if (Validator.IsHnummer(fodselsnummer))
            {
                typeOfId = "H";
            }
            else if (Validator.IsDnummer(fodselsnummer))
            {
                typeOfId = "D";
            }
            else if (Validator.IsFHnummer(fodselsnummer))
            {
                typeOfId = "FH";
            }
            return typeOfId;
        }
        
        public static string ToFodselsnummerWithoutValidation(DateTime birth, string pnr)
        {
            // No cleaning or validation: the ddMMyy text is simply followed by pnr, whatever its
            // length.
            return ToDateOfBirth(birth) + pnr;
        }
    }
}
