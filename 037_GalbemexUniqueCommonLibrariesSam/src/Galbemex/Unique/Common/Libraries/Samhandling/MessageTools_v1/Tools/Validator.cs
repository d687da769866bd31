using System;
using System.Globalization;
using System.Text;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    /// <summary>
    /// Used to validate norwegian fodselsnummer.
    /// </summary>
    public class Validator
    {
        public static bool IsFodselsnummerDnummerOrHnummer(string fodselsnummer)
        {
            return !string.IsNullOrEmpty(fodselsnummer) && 
                (IsFodselsnummer(fodselsnummer) || IsDnummer(fodselsnummer) || IsHnummer(fodselsnummer));
        }

        public static bool IsFnrHnrDufDnr(string fodselsnummer)
        {
            // Unlike the method above, a 12-digit DUF number is also accepted.
            return !string.IsNullOrEmpty(fodselsnummer) && 
                (IsFodselsnummer(fodselsnummer) || IsDnummer(fodselsnummer) || IsHnummer(fodselsnummer) || IsDufNummer(fodselsnummer));
        }

        /// <summary>
        /// Determines if this is a valid fodselsnummer
        /// </summary>
        /// <param name="fodselsnummer"></param>
        /// <returns></returns>
        public static bool IsFodselsnummer(string fodselsnummer)
        {
            bool isValid = false;

            // Fjerner mellomrom og bindestreker før lengde sjekkes:
            fodselsnummer = Converter.CleanUpFodselsnummer(fodselsnummer);
            if (IsValidNumberOfDigits(fodselsnummer, 11))
            {
                // First day digit below 4 and first month digit below 2 separate birth numbers
                // from D- (day +40) and H-numbers (month +40).
                int day = int.Parse(fodselsnummer[0].ToString());
                int month = int.Parse(fodselsnummer[2].ToString());

                if (day < 4 &&
                    month < 2)
                {
                    isValid = IsControlDigitsCorrect(fodselsnummer);
                }
            }

            return isValid;
        }

        /// <summary>
        /// Determines if this is a valid D-number
        /// </summary>
        /// <param name="dNummer"></param>
        /// <returns></returns>
        public static bool IsDnummer(string dNummer)
        {
            bool isValid = false;

            // Fjerner mellomrom og bindestreker før lengde sjekkes:
            dNummer = Converter.CleanUpFodselsnummer(dNummer);
            if (IsValidNumberOfDigits(dNummer, 11))
            {
                int dag = int.Parse(dNummer[0].ToString());

                // D-numbers have first day digit 4-7.
                if (dag >= 4 &&
                    dag <= 7)
                {
                    isValid = IsControlDigitsCorrect(dNummer);
                }
            }

            return isValid;
        }

        /// <summary>
        /// Determines if this is a valid FH-number
        /// </summary>
        /// <param name="fhNummer"></param>
        /// <returns></returns>
        public static bool IsFHnummer(string fhNummer)
        {
            bool isValid = false;

            // Fjerner mellomrom og bindestreker før lengde sjekkes:
            fhNummer = Converter.CleanUpFodselsnummer(fhNummer);
            if (IsValidNumberOfDigits(fhNummer, 11))
            {
                int day = int.Parse(fhNummer[0].ToString());

                // FH-numbers start with 8 or 9; only length and control digits are checked.
                if (day == 8 ||
                    day == 9)
                {
                    isValid = IsControlDigitsCorrect(fhNummer);
                }
            }

            return isValid;
        }

        /// <summary>
        /// Determines if this is a valid H-nummer
        /// </summary>
        /// <param name="hNummer"></param>
        /// <returns></returns>
        public static bool IsHnummer(string hNummer)
        {
            bool isValid = false;

            // Fjerner mellomrom og bindestreker før lengde sjekkes:
            hNummer = Converter.CleanUpFodselsnummer(hNummer);
            if (IsValidNumberOfDigits(hNummer, 11))
            {
                int dag = int.Parse(hNummer[0].ToString());
                int maned = int.Parse(hNummer[2].ToString());

                // H-numbers have first month digit 4 or 5.
                if (dag < 4 &&
                    (maned >= 4 && maned <= 5))
                {
                    // Konverterer hNummer til fodselsnummer tilsvarende denne metoden:
                    maned = maned - 4;
                    StringBuilder fnr = new StringBuilder(hNummer);
                    fnr.Replace(fnr[2], char.Parse(maned.ToString()), 2, 1);

                    // Hvis ett tall har blitt -1, vil vi ikke ha FormatExceptions i Parse i metoden under
                    string fodselsnummer = fnr.ToString();

                    // Control digits are accepted whether computed on the H-number as written or
                    // on the converted birth number.
                    isValid = IsControlDigitsCorrect(hNummer) || IsControlDigitsCorrect(fodselsnummer);
                }
            }

            return isValid;
        }

        /// <summary>
        /// Check DUF-nummer if calculated value MOD 11 is equal to the last two digits
        /// the multipler is fixed
        /// </summary>
        /// <param name="dufNummer">the 12 digits DUF nummer</param>
        /// <returns>true if is DUF value MOD 11 is equal to last two digits, false otherwise</returns>
        private static bool IsDufControlDigitsValid(string dufNummer)
        {
            bool isValidDUF = true;

            // Ten weights for the first ten digits; the last two digits must equal the weighted
            // sum mod 11.
            string multMask = "4632463275";
            int calulatedValue = 0;
            for (int i = multMask.Length - 1; i >= 0; --i)
            {
                // Walks from the last weight down; the order does not change the sum.
                calulatedValue += (int)Char.GetNumericValue(multMask[i]) * (int)Char.GetNumericValue(dufNummer[i]);
            }


            if (calulatedValue % 11 != int.Parse(dufNummer.Substring(10, 2)))
            {
                isValidDUF = false;
            }
            return isValidDUF;
        }


        /// <summary>
        /// Determines if this is a valid DUF-nummer
        /// </summary>
        /// <param name="dufNummer">the string to  be checked</param>
        /// <returns>true if valid DUF, false otherwise</returns>
        public static bool IsDufNummer(string dufNummer)
        {
            bool isValid = false;

            dufNummer = Converter.CleanUpFodselsnummer(dufNummer);
            if (IsValidNumberOfDigits(dufNummer, 12))
            {
                isValid = IsDufControlDigitsValid(dufNummer);
            }

            return isValid;
        }

        /// <summary>
        /// Checks if the given value is a number of 'numberOfDigits'.
        /// </summary>
        /// <param name="value"></param>
        /// <param name="numberOfDigits"></param>
        /// <returns></returns>
        public static bool IsValidNumberOfDigits(string value, int numberOfDigits) 
        {
            value = value ?? string.Empty;
            bool isValid = true;
            long dummy;
            // An empty string parses as false but skips this branch, then fails the length check;
            // only plain digits parse, so a leading sign or spaces are rejected.
            if (!long.TryParse(value, NumberStyles.None, CultureInfo.InvariantCulture, out dummy) && value.Length != 0)
            {
                isValid = false;
            }
            else if (value.Length != numberOfDigits)
            {
                isValid = false;
            }
            return isValid;             
        }

        /// <summary>
        /// Determines if the fødselsnummer belongs to a female.
        /// Checks fodselsnummer if the gender digit MOD 2 is equal to zero. If yes, item is female.
        /// </summary>
        /// <param name="fodselsnummer"></param>
        /// <returns></returns>
        public static bool IsFemale(string fodselsnummer)
        {
            try
            {
                fodselsnummer = Converter.ToFodselsnummer(fodselsnummer);
                //position 9 is the gender digit
                char ch9 = fodselsnummer[8]; 
                // Even ninth digit means female; any invalid input returns false, so false does
                // not imply male.
                return (byte.Parse(ch9.ToString()) % 2 == 0);
            }
            catch
            {
                // Did not look like a fodselsnummer after all
            }
            return false;
        }

        /// <summary>
        /// Determines if the fødselsnummer belongs to a male.
        /// Checks fodselsnummer if the gender digit MOD 2 is not equal to zero. If yes, item is male.
        /// </summary>
        /// <param name="fodselsnummer"></param>
        /// <returns></returns>
        public static bool IsMale(string fodselsnummer)
        {
            try
            {
                fodselsnummer = Converter.ToFodselsnummer(fodselsnummer);
                //position 9 is the gender digit
                char ch9 = fodselsnummer[8];
                int numericalValue = Convert.ToByte(ch9.ToString());
                // Odd ninth digit means male; invalid input returns false from both methods.
                return (numericalValue % 2 != 0);
            }
            catch
            {
                // Did not look like a fodselsnummer after all
            }
            return false;
        }

        public static bool IsUrl(string url)
        {
            // Relative, malformed or null input returns false.
            Uri uri;
            return Uri.TryCreate(url, UriKind.Absolute, out uri) && uri.IsWellFormedOriginalString();
        }

        #region Helpers

        private static bool IsControlDigitsCorrect(string fodselsnummer)
        {
            // The two weight rows give the two control digits; the final zero and one weights
            // include each control digit itself, so a valid number sums to a multiple of 11 in
            // both rows.
            const string control1 = "37618945210";
            const string control2 = "54327654321";
            int i;

            int checkSum1 = 0;
            int checkSum2 = 0;
            for (i = 0; i < 11; i++)
            {
                // Assumes eleven digits; callers check length and digits first.
                int ch_i = int.Parse(fodselsnummer[i].ToString());

                checkSum1 = checkSum1 + int.Parse(control1[i].ToString()) * ch_i;
                checkSum2 = checkSum2 + int.Parse(control2[i].ToString()) * ch_i;
            }

            return (checkSum1 % 11 == 0 && checkSum2 % 11 == 0);
        }

        #endregion Helpers
    }
}
