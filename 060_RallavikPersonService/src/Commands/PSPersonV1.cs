using System;
using System.Collections.Generic;



namespace Rallavik.PersonService.Commands
{
    public static partial class PSPersonV1
    {
        /// <summary>
        /// Fix naming convention. Upper case first char and 
        /// lower rest. Double names are joined by a dash, so we
        /// have to search for dash too.
        /// </summary>
        /// <param name="text"></param>
        /// <returns></returns>
        private static string FirstLetterUpperCase(string text)
        {
            if (String.IsNullOrWhiteSpace(text))
            {
                // Null stays null, while a blank string comes back empty.
                return (text == null ? text : text.Trim());
            }

            text = text.Trim();

            var words = new List<string>();

            // Consecutive spaces yield empty words, which stay empty, so the inner runs of spaces
            // are kept.
            foreach (var word in text.Split(' '))
            {
                words.Add(CaseConversion(word));
            }

            var build = String.Join(" ", words).Trim();

            if (build.IndexOf('-') != -1)
            {
                words.Clear();

                foreach (var word in build.Split('-'))
                {
                    words.Add(String.IsNullOrEmpty(word) ? word : Char.ToUpper(word[0]).ToString() + word.Substring(1));
                }

                // The first pass lowered everything after each word's first letter, so this second
                // pass capitalizes the part after a dash: "anna-lena" becomes "Anna-lena", then
                // "Anna-Lena".
                build = String.Join("-", words);
            }

            return (build);
        }



        //
        // Shall we protect address or guardian info?
        //
        // Code 2 -> sekretessmärkt
        // Code 3 -> sekretessmärkt livshotande
        //
        private static bool HasProtectedAddress(byte addressProtection /* codes */)
        {
            // Only codes 2 and 3 hide the address. Every other value counts as unprotected.
            return ((addressProtection == 2) || (addressProtection == 3));
        }



        private static string CaseConversion(string text)
        {
            if (String.IsNullOrEmpty(text))
            {
                return ("");
            }

            // The casing follows the current culture.
            return (Char.ToUpper(text[0]).ToString() + text.Substring(1).ToLower());
        }
    }
}
