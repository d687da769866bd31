/*
 * String and StringBuilder helpers for cutting text, splitting at positions, emptiness checks that
 * accept null, taking the text after a delimiter, case-insensitive comparison and checking for
 * ASCII digits.
 */
using System;
using System.Linq;
using System.Text;

namespace Rallavik.Online.Infrastructure.Extensions {
    public static class StringExtensions {
        public static string RemoveFirst(this string source, string remove) {
            // Only the first match is removed; IndexOf(string) compares using the current culture,
            // and when nothing matches the source comes back unchanged.
            var pos = source.IndexOf(remove);
            return pos < 0 ? source : source.Remove(pos, remove.Length);
        }

        public static string RemoveLastCharacter(this string source) {
            // An empty string is returned as is instead of failing in Remove.
            return source.Length >= 1 ? source.Remove(source.Length - 1) : source;
        }

        public static string RemoveSpaces(this string source) {
            return source.Replace(" ", "");
        }

        public static string[] SplitAt(this string source, params int[] index) {
            // Duplicates are dropped and positions sorted, so "abcdef".SplitAt(4, 2, 2) gives
            // "ab", "cd", "ef"; every index must lie within the string, or Substring throws.
            index = index.Distinct().OrderBy(x => x).ToArray();
            var output = new string[index.Length + 1];
            var pos = 0;
            // The increment sets pos to the index just used and then advances i, so each piece
            // runs from the previous cut to the current one.
            for (var i = 0; i < index.Length; pos = index[i++])
                output[i] = source.Substring(pos, index[i] - pos);
            output[index.Length] = source.Substring(pos);
            return output;
        }
        
         /// <summary>
         /// Null and empty strings pass through; only longer strings are cut to their first
         /// maxLength characters.
         /// </summary>
         public static string Truncate(this string value, int maxLength) {
            return !string.IsNullOrEmpty(value) && value.Length > maxLength
                ? value.Substring(0, maxLength)
                : value;
        }
         
         public static bool IsNullOrEmpty(this string value) {
            return string.IsNullOrEmpty(value);
        }

        public static bool IsNullOrWhiteSpace(this string value) {
            return string.IsNullOrWhiteSpace(value);
        }

        public static bool HasValue(this string value) {
            return !string.IsNullOrEmpty(value);
        }

        public static bool HasValueStrict(this string value) {
            return !string.IsNullOrWhiteSpace(value);
        }

        ///<summary>
        ///Returns subsequent characters after last occurance of passed <paramref name="delimeter"/> ';'
        ///If this string has no <paramref name="delimeter"/> returns null.
        ///https://stackoverflow.com/a/11440244
        ///</summary>
        ///<param name="source">The source.</param>
        ///<param name="delimeter">Delimiter character.</param>
        ///<returns>A substring</returns>
        public static string LastWord(this string source, char delimeter = ' ') {
            if (source is null) throw new ArgumentNullException(nameof(source));
            int index = source.LastIndexOf(delimeter);
            // Returns null when the delimiter is absent or is the final character: "a b" gives
            // "b", and "a " gives null.
            return index > -1 && source.Length > index + 1 ? source.Substring(index + 1) : null;
        }

        public static bool EqualsIgnoreCase(this string source, string other) {
            // The comparison is ordinal and ignores case, and two nulls compare equal.
            return string.Equals(source, other, StringComparison.OrdinalIgnoreCase);
        }

        public static StringBuilder AppendLineIf(this StringBuilder source, bool condition, string value) {
            return condition ? source.AppendLine(value) : source;
        }
        
        /// <summary>
        /// Returns true if the given string contains only digits in the [0-9] range.
        /// </summary>
        /// <param name="source"></param>
        public static bool IsDigit(this string source) {
            if (source is null or "") return false;
            
            foreach (char current in source) {
                // XOR with '0' maps '0' to '9' onto 0 to 9 and every other character above 9: '7'
                // (0x37) gives 7, and ':' (0x3A) gives 10.
                if ((current ^ '0') > 9) return false;
            }

            return true;
        }

    }
}
