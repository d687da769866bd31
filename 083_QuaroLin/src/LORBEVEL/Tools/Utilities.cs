/*
 * Formatting helpers: byte or string contents as comma-separated hex, and a local timestamp with
 * UTC offset.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace LORBEVEL.Tools
{
    class Utilities
    {
        /// <summary>
        /// Each byte becomes two lowercase hex digits followed by a comma, so the result keeps a
        /// trailing comma: {0x0A, 0xFF} gives "0a,ff,", and an empty collection gives an empty
        /// string.
        /// </summary>
        public static string GetBytesAsHexString(ICollection<byte> input)
        {
            var sb = new StringBuilder(input.Count * 3);
            foreach (byte b in input)
            {
                sb.AppendFormat("{0:x2}", b);
                sb.Append(",");
            }
            return sb.ToString();
        }

        /// <summary>
        /// Same layout but with uppercase digits, and the bytes come from Encoding.Default, so they
        /// depend on the platform's default encoding.
        /// </summary>
        public static string GetStringAsHexString(string input)
        {
            // Convert string to a byte array with the correct encoding.
            byte[] charBytes = Encoding.Default.GetBytes(input);
            var sb = new StringBuilder(input.Length * 3);
            foreach (byte b in charBytes)
            {
                sb.Append(b.ToString("X2"));
                sb.Append(",");
            }
            return sb.ToString();
        }

        /// <summary>
        /// Local time in invariant culture, with the offset written as sign, hours, colon and
        /// minutes.
        /// </summary>
        public static string TimeStampWithOffset()
        {
            return DateTimeOffset.Now.ToString("yyyy'-'MM'-'dd'T'HH':'mm':'sszzz", System.Globalization.CultureInfo.InvariantCulture);
        }
    }
}
