using System;
using System.Collections.Generic;
using System.Globalization;
using System.Net;

namespace Rallavik.Online.Infrastructure.Azure.SAS
{
    /// <summary>
    /// The fields of a shared access signature token
    /// ("SharedAccessSignature sr=&lt;resource&gt;&amp;sig=&lt;signature&gt;&amp;se=&lt;expiry, Unix seconds&gt;&amp;skn=&lt;key name&gt;").
    /// ToString lists them without the signature, for logs.
    /// </summary>
    public class ParsedSharedAccessSignatureToken
    {
        private const string Prefix = "SharedAccessSignature ";

        public ParsedSharedAccessSignatureToken(string token)
        {
            if (string.IsNullOrWhiteSpace(token)) throw new ArgumentNullException(nameof(token));
            var text = token.Trim();
            if (text.StartsWith(Prefix, StringComparison.OrdinalIgnoreCase)) text = text.Substring(Prefix.Length);

            var fields = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var pair in text.Split('&'))
            {
                var equals = pair.IndexOf('=');
                if (equals <= 0) continue;
                fields[pair.Substring(0, equals).Trim()] = WebUtility.UrlDecode(pair.Substring(equals + 1));
            }

            fields.TryGetValue("sr", out var resource);
            fields.TryGetValue("skn", out var keyName);
            Resource = resource;
            KeyName = keyName;
            if (fields.TryGetValue("se", out var expiry) && long.TryParse(expiry, NumberStyles.Integer, CultureInfo.InvariantCulture, out var seconds))
            {
                ExpiresOn = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(seconds);
            }
        }

        public string Resource { get; }

        public string KeyName { get; }

        /// <summary>UTC; null when the token carries no readable expiry.</summary>
        public DateTime? ExpiresOn { get; }

        /// <summary>True while the token's expiry lies in the future.</summary>
        public bool IsExpiryValid() => ExpiresOn.HasValue && ExpiresOn.Value > DateTime.UtcNow;

        public override string ToString() => $"Resource: {Resource}, Key name: {KeyName}, Expires (UTC): {ExpiresOn:u}";
    }
}
