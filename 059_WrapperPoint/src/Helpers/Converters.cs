/*
 * Converts text to and from the space-separated hex form used to build frames, and turns that hex
 * into bytes or bytes back into text. ConvertToHex and ConvertHexToString undo each other for
 * characters up to 0xFF.
 */
using System;
using System.IO;
using System.Globalization;

namespace WrapperPoint.Helpers
{
    public static class Converters
    {
        public static string ConvertToHex(string asciiString)
        {
            string hex = "";
            string message = asciiString;
            for (int i = 0; i < message.Length; i++)
            {
                int tmp = message[i];
                // Formats the character's code as at least two lowercase digits plus a space: "Y"
                // gives "59 ", and codes above 0xFF give more digits.
                hex += String.Format("{0:x2}", System.Convert.ToUInt32(tmp.ToString()));
                hex += " ";
            }
            return hex;
        }

        public static string ConvertHexToString(string s)
        {
            string res = "";
            // Spaces are stripped so pairs can be read at even offsets; an odd digit count makes
            // Substring throw.
            string message = s.Replace(" ", "");
            for (int i = 0; i < message.Length; i += 2)
            {
                res += Convert.ToChar(int.Parse(message.Substring(i, 2), NumberStyles.HexNumber)).ToString();
            }
            return res;
        }

        public static byte[] ConvertHexStringToByteArray(string s)
        {
            s = s.Replace(" ", "");
            byte[] res = new byte[s.Length / 2];

            for (int i = 0; i < s.Length; i = i + 2)
            {
                res[i / 2] = Convert.ToByte(s.Substring(i, 2), 16);
            }
            return res;
        }

        public static string ConvertBytesToString(byte[] bytes)
        {
            string result = string.Empty;

            // Convert bytes to memory stream and set position to zero
            MemoryStream ms = new MemoryStream(bytes);
            ms.Position = 0;

            // Read stream from zero position
            using (StreamReader reader = new StreamReader(ms))
            {
                result = reader.ReadToEnd();
            }
            return result;
        }
    }
}
