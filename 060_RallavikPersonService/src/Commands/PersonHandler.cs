/*
 * Builds DPoP proof tokens for outgoing requests. DpopProofFactory holds an RSA private key in XML
 * form. For each URL and access token it creates a signed JWT whose header embeds the matching
 * public key and whose claims bind the proof to the request and token.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;

namespace Rallavik.PersonService.Commands
{
    public class PersonHandler : BaseHandler<PersonHandler.DpopProofFactory>
    {
        public PersonHandler() : base("")
        {
        }

        public class DpopProofFactory : JsonFunctions
        {
            private string _rsaPrivateKey { get; set; }

            /// <summary>
            /// The key must be an RSA key in the XML format read by
            /// RSACryptoServiceProvider.FromXmlString; it is parsed again on every GetDpop call.
            /// </summary>
            public DpopProofFactory(string rsaPrivateKey)
            {
                _rsaPrivateKey = rsaPrivateKey;
            }

            public object GetJwt()
            {
                return null;
            }

            /// <summary>
            /// Returns a DPoP-JWT token
            /// </summary>
            public object GetDpop(string url, string accessToken)
            {
                var uri = url.Split('?')[0];

                // jti uses the "N" GUID format, which is 32 hex digits with no hyphens. iat is
                // whole seconds since the Unix epoch. htm is always POST, whatever request the
                // proof is used for.
                var payload = new Dictionary<string, object>()
                {
                    {"jti", Guid.NewGuid().ToString("N")},
                    {"htm", "POST"},
                    {"htu", uri},
                    {"iat", Convert.ToInt64(JWT.UnixEpoch.GetSecondsSince(DateTimeOffset.UtcNow))},
                    {"ath", ComputeHash(accessToken)}
                };

                var rsa = new RSACryptoServiceProvider();
                rsa.FromXmlString(_rsaPrivateKey);

                // Passing false exports only the public modulus and exponent, so the jwk header
                // never carries private key material.
                var rsaParameters = rsa.ExportParameters(false);

                var jwk = new Dictionary<string, object>()
                {
                    {"kty", "RSA" },
                    {"e", Helpers.TokenHelper.Base64UrlEncode(rsaParameters.Exponent) },
                    {"n", Helpers.TokenHelper.Base64UrlEncode(rsaParameters.Modulus) },
                };

                // The "dpop+jwt" typ and the embedded jwk let the receiver check the signature
                // without knowing the key beforehand.
                var header = new Dictionary<string, object>()
                {
                    {"typ", "dpop+jwt" },
                    {"jwk", jwk }
                };

                // PS256 signs with RSASSA-PSS over SHA-256, using the private key loaded above.
                var dpopToken = Jose.JWT.Encode(
                    payload,
                    rsa,
                    Jose.JwsAlgorithm.PS256,
                    header
                );

                return dpopToken;
            }

            /// <summary>
            /// Hashes the token's ASCII bytes with SHA-256 and base64url-encodes them. When called
            /// through JsonFunctions without a token, the hash of the empty string is still sent as
            /// ath.
            /// </summary>
            private string ComputeHash(string accessToken)
            {
                using (var provider = SHA256.Create())
                {
                    return Helpers.TokenHelper.Base64UrlEncode(provider.ComputeHash(Encoding.ASCII.GetBytes(accessToken)));
                }
            }
        }    
    }
}
