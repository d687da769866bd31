/*
 * Builds the two signed tokens the "/token" call needs: a client assertion JWT that names the
 * client, and a DPoP proof that carries the client's public RSA key. Both are signed with PS256
 * using one private key, which is parsed from its XML form again on each call. Input holds the
 * audience, client ID, key id and key, and BaseHandler routes any Authorize.Input into its token
 * flow.
 */
using System;
using Jose;
using System.Security.Cryptography;
using System.Collections.Generic;
using Rallavik.PersonService.Helpers;


namespace Rallavik.PersonService.Commands
{
    public class Authorize : BaseHandler<Authorize.Input>
    {
        /// <summary>
        /// The resource name "/token" is only written into log entries by BaseHandler; it is not
        /// added to the request URL.
        /// </summary>
        public Authorize() : base("/token") { }

        public class Input : JsonFunctions
        {
            private string _audience { get; set; }
            private string _clientId { get; set; }
            private string _kid { get; set; }
            private string _rsaPrivateKey { get; set; }

            public Input(string audience, string clientId, string kid, string rsaPrivateKey)
            {
                _audience = audience;
                _clientId = clientId;
                _kid = kid;
                _rsaPrivateKey = rsaPrivateKey;
            }
            /// <summary>
            /// Each call returns a new assertion, because jti is a fresh GUID and the times are
            /// read from the clock at that moment.
            /// </summary>
            public object GetJwt()
            {

                // One clock reading is used for every claim, so nbf and iat are equal and exp is
                // exactly 60 seconds later; at epoch second 1000 that gives nbf=iat=1000 and
                // exp=1060.
                var now = DateTimeOffset.UtcNow;
                var jwtContent = new Dictionary<string, object>
                {
                       {"iss", _clientId },     // Required. Issuer = Client ID
                       {"sub", _clientId },     //Required. Subject = Client ID
                       {"aud", _audience },     //Required.
                       {"jti", Guid.NewGuid()} ,   // Required.
                       {"nbf", JWT.UnixEpoch.GetSecondsSince(now)}, //  A UniversalTime seconds assertion. Not Before value, used to indicate the starting time when the assertion begins.
                       {"exp", JWT.UnixEpoch.GetSecondsSince(now.AddSeconds(60))}, // Expiration in Universal time seconds.
                       {"iat", JWT.UnixEpoch.GetSecondsSince(now)}  //Required. Issued at
                };

                var rsaToSign = new RSACryptoServiceProvider();
                rsaToSign.FromXmlString(_rsaPrivateKey);

                // The kid header tells the server which registered key to check the signature
                // against.
                var vHeader = new Dictionary<string, object>
                {
                    { "kid", _kid }, // Required.
                    { "typ", "client-authentication+jwt" } // Required.
                };

                // Returns the compact JWS string typed as object, so callers cast it to string.
                return Jose.JWT.Encode(jwtContent, rsaToSign, JwsAlgorithm.PS256, vHeader);
            }
            /// <summary>
            /// The htm claim is fixed to POST, so this proof only matches POST requests to the
            /// given url.
            /// </summary>
            public object GetDpop(string url, string nonce = "")
            {
                var dpop = new Dictionary<string, object>
                {
                    { "jti", Guid.NewGuid().ToString("N") },     // Required. Unique message identifier: Random, 32 Hex. 
                    { "htm", "POST" },    // Required.
                    { "htu",url} ,      // Required.
                    { "iat",Convert.ToInt64(JWT.UnixEpoch.GetSecondsSince(DateTimeOffset.UtcNow))}  //Required. Creation time (UTC, S)
                };

                // The nonce claim is added only for a non-empty value, so the first token attempt
                // sends a proof with no nonce.
                if (!string.IsNullOrEmpty(nonce))
                {
                    dpop.Add("nonce", nonce);
                }

                var rsaToSign = new RSACryptoServiceProvider();
                rsaToSign.FromXmlString(_rsaPrivateKey);
                // ExportParameters(false) exports only the public part, so the jwk header carries
                // e and n and never the private values.
                RSAParameters pub = rsaToSign.ExportParameters(false);

                // The modulus and exponent are base64url-encoded, which is the form a JWK
                // requires.
                var jwk = new Dictionary<string, object>
                {
                    { "kty", "RSA" },
                    { "e", TokenHelper.Base64UrlEncode(pub.Exponent) },
                    { "n", TokenHelper.Base64UrlEncode(pub.Modulus) },
                };

                var dpopHeader = new Dictionary<string, object>
                {
                    { "typ", "dpop+jwt" },    // Required.
                    { "jwk", jwk } //Required. JWK
                };

                return Jose.JWT.Encode(dpop, rsaToSign, JwsAlgorithm.PS256, dpopHeader);
            }
        }
    }
}
