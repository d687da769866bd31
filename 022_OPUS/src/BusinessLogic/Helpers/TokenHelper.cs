using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace OPUS.BusinessLogic.Helpers
{
    public static class TokenHelper
    {
        /// <summary>
        /// Decode JWT token and return the payload as a dictionary
        /// </summary>
        /// <param name="token">JWT token to decode</param>
        /// <returns>Payload as Dictionary&lt;string, object&gt;</returns>
        public static Dictionary<string, object> DecodeJwtPayload(string token)
        {
            // A null token throws NullReferenceException. An unsigned token with an empty third
            // part still counts as three parts.
            string[] parts = token.Split('.');
            if (parts.Length != 3)
            {
                throw new ArgumentException("Invalid JWT format. Expected 3 parts separated by dots.");
            }

            // Get the payload (second part)
            string payloadBase64 = parts[1];
            
            // Decode the payload
            string payloadDecoded = Base64UrlDecode(payloadBase64);

            // The signature is never checked; this only reads the claims.
            return JsonConvert.DeserializeObject<Dictionary<string, object>>(payloadDecoded);
        }

        /// <summary>
        /// Decode JWT token and return the payload as JObject for easier access to typed properties
        /// </summary>
        /// <param name="token">JWT token to decode</param>
        /// <returns>Payload as JObject</returns>
        public static JObject DecodeJwtPayloadAsJObject(string token)
        {
            string[] parts = token.Split('.');
            if (parts.Length != 3)
            {
                throw new ArgumentException("Invalid JWT format. Expected 3 parts separated by dots.");
            }

            // Get the payload (second part)
            string payloadBase64 = parts[1];
            
            // Decode the payload
            string payloadDecoded = Base64UrlDecode(payloadBase64);

            // JObject.Parse throws when the payload is valid JSON but not an object, for example
            // an array.
            return JObject.Parse(payloadDecoded);
        }

        /// <summary>
        /// Decode Base64 URL-encoded strings
        /// </summary>
        /// <param name="base64UrlEncodedString">Base64 URL-encoded string</param>
        /// <returns>Decoded string</returns>
        private static string Base64UrlDecode(string base64UrlEncodedString)
        {
            // Convert Base64 URL to Base64 standard format
            string base64Encoded = base64UrlEncodedString
                .Replace('-', '+')
                .Replace('_', '/');

            // Add padding if needed
            switch (base64Encoded.Length % 4)
            {
                case 2: base64Encoded += "=="; break;
                case 3: base64Encoded += "="; break;
            }

            // Decode from Base64 and convert from bytes to string
            byte[] bytes = Convert.FromBase64String(base64Encoded);
            return Encoding.UTF8.GetString(bytes);
        }
    }
}
