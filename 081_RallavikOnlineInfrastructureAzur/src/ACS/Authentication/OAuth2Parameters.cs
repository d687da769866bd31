using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.Serialization.Json;
using System.Text;

namespace Rallavik.Online.Infrastructure.Azure.ACS.Authentication
{
    /// <summary>
    /// The OAuth2 request and response parameters of ACSAuthenticator: a form-encoded
    /// request body, the JSON response read into the dictionary, the parameters as JSON for the log.
    /// </summary>
    public static class OAuth2Parameters
    {
        public static string Encode(this Dictionary<string, string> parameters) =>
            string.Join("&", parameters.Select(p => WebUtility.UrlEncode(p.Key) + "=" + WebUtility.UrlEncode(p.Value)));

        public static void DecodeFromJson(this Dictionary<string, string> parameters, string json)
        {
            var serializer = new DataContractJsonSerializer(typeof(Dictionary<string, object>),
                new DataContractJsonSerializerSettings { UseSimpleDictionaryFormat = true });
            using (var stream = new MemoryStream(Encoding.UTF8.GetBytes(json)))
            {
                foreach (var pair in (Dictionary<string, object>)serializer.ReadObject(stream))
                    parameters[pair.Key] = Convert.ToString(pair.Value, CultureInfo.InvariantCulture);
            }
        }

        public static string EncodeToJson(this Dictionary<string, string> parameters)
        {
            var serializer = new DataContractJsonSerializer(typeof(Dictionary<string, string>),
                new DataContractJsonSerializerSettings { UseSimpleDictionaryFormat = true });
            using (var stream = new MemoryStream())
            {
                serializer.WriteObject(stream, parameters);
                return Encoding.UTF8.GetString(stream.ToArray());
            }
        }
    }

    /// <summary>
    /// The lifetime left of an access control token (for ACSAuthenticator): the token is form-encoded
    /// (simple web token) and its ExpiresOn field holds the expiry in seconds since 1970 (UTC); a token without it has
    /// none left.
    /// </summary>
    public static class TokenValidator
    {
        public static double GetSecondsToExpiration(string token)
        {
            foreach (var pair in WebUtility.UrlDecode(token).Split('&'))
            {
                var equals = pair.IndexOf('=');
                if (equals > 0 && pair.Substring(0, equals) == "ExpiresOn"
                    && long.TryParse(pair.Substring(equals + 1), NumberStyles.Integer, CultureInfo.InvariantCulture, out var seconds))
                    return (new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(seconds) - DateTime.UtcNow).TotalSeconds;
            }
            return 0;
        }
    }
}
