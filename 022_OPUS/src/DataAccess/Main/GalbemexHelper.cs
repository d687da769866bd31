/*
 * Converts text to and from Base64 over UTF-8 bytes; both methods return an empty string when any
 * exception occurs, such as null input or malformed Base64.
 */
using System;
using System.Text;

namespace OPUS.DataAccess.Main
{
    public class GalbemexHelper
    {
        public static string TextToBase64(string str)
        {
            try
            {
                return Convert.ToBase64String(Encoding.UTF8.GetBytes(str));
            }
            catch (Exception)
            {
                return "";
            }
        }

        public static string Base64ToText(string str)
        {
            try
            {
                // Double quotes are removed first, so a quoted "QUJD" decodes like QUJD, giving
                // ABC.
                str = str.Replace("\"", "");
                var encodedDataAsBytes = Convert.FromBase64String(str);
                return Encoding.UTF8.GetString(encodedDataAsBytes);
            }
            catch (Exception)
            {
                return "";
            }
        }
    }
}
