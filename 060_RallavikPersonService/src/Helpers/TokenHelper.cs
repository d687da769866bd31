/*
 * Reads the claims of a JWT by splitting the token on dots and decoding the middle segment from
 * base64url into a JObject. Also offers the reverse encoding for byte arrays.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Security.Cryptography;
using System.Text;

namespace Rallavik.PersonService.Helpers
{
    public static class TokenHelper
    {

        public static Newtonsoft.Json.Linq.JObject DecodeJwtPayloadAsJObject(string token)
        {
            var jwtParts = token.Split('.');

            // Exactly two dots are required, and empty segments still count, so a token like
            // "a..c" passes this check.
            if (jwtParts.Length != 3)
            {
                throw new ArgumentException("Invalid JWT format. Expected 3 parts separated by dots.");
            }

            var base64UrlPayload = Base64UrlDecode(jwtParts[1]);


            return JObject.Parse(base64UrlPayload);
        }

        static string Base64UrlDecode(string base64UrlEncodedString)
        {
            var base64String = base64UrlEncodedString.Replace('-', '+').Replace('_', '/');
            // Restores the padding that base64url drops: a 22-character segment (22 % 4 = 2) gets
            // "==". A length of 1 modulo 4 gets no padding, and Convert.FromBase64String then
            // throws FormatException.
            switch (base64String.Length % 4)
            {
                case 2: base64String += "=="; break;
                case 3: base64String += "="; break;
            }
            var bytes = Convert.FromBase64String(base64String);
            return Encoding.UTF8.GetString(bytes);
        }


        /// <summary>
        /// Swaps + and / for - and _ and trims the trailing = padding, the inverse of
        /// Base64UrlDecode.
        /// </summary>
        public static string Base64UrlEncode(byte[] arg)
            => System.Convert.ToBase64String(arg).Replace('+', '-').Replace('/', '_').TrimEnd('=');
    }
}
