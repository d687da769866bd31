using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Text;

namespace Rallavik.SFM.Helpers
{
    /// <summary>
    /// Decodes JWT payloads without checking the signature, and supplies base64url encoding.
    /// </summary>
    public static class TokenHelper
    {
        /// <summary>
        /// Decodes a JWT token payload (base64url encoded JSON).
        /// </summary>
        public static Dictionary<string, object> DecodeJwtPayload(string token)
        {
            var parts = token.Split('.');
            // A token must have exactly a header, a payload and a signature, or an
            // ArgumentException is thrown.
            if (parts.Length != 3)
                throw new ArgumentException("Invalid JWT format. Expected 3 parts separated by dots.");

            var payload = parts[1];
            var decoded = Base64UrlDecode(payload);

            // Values are read as loosely typed objects. The JObject version keeps the JSON types.
            return JsonConvert.DeserializeObject<Dictionary<string, object>>(decoded);
        }

        /// <summary>
        /// Decodes a JWT token payload (base64url encoded JSON) and returns as JObject with preserved types.
        /// </summary>
        public static JObject DecodeJwtPayloadAsJObject(string token)
        {
            var parts = token.Split('.');
            if (parts.Length != 3)
                throw new ArgumentException("Invalid JWT format. Expected 3 parts separated by dots.");

            var payload = parts[1];
            var decoded = Base64UrlDecode(payload);

            // JObject.Parse throws if the payload is not a JSON object.
            return JObject.Parse(decoded);
        }

        public static string Base64UrlEncode(byte[] arg)
        {
            string s = Convert.ToBase64String(arg); // Standard base64 encoder
            // Standard base64 is mapped to the URL-safe alphabet, then the padding is removed. For
            // example, "ab+/==" becomes "ab-_".
            s = s.Replace('+', '-').Replace('/', '_');
            s = s.TrimEnd('=');
            return s;
        }

        private static string Base64UrlDecode(string base64UrlEncodedString)
        {
            // Replace URL-safe characters with regular base64 characters
            string base64 = base64UrlEncodedString.Replace('-', '+').Replace('_', '/');

            // Pad with '=' to make it a valid base64 string
            switch (base64.Length % 4)
            {
                // A remainder of 2 needs two padding characters and a remainder of 3 needs one. A
                // remainder of 1 is never valid, so it is left for FromBase64String to reject.
                case 2: base64 += "=="; break;
                case 3: base64 += "="; break;
            }

            // Convert from base64 to bytes and then to string
            byte[] bytes = Convert.FromBase64String(base64);
            // The payload is decoded as UTF-8 JSON text.
            return Encoding.UTF8.GetString(bytes);
        }
    }
}
