/*
 * Turns a paged JSON response into a list of person GUIDs and builds signed DPoP proof tokens.
 * PSPersonID.GetPersonIDsFromJson reads the "results" array and the startIndex and endIndex values
 * into a new PSPersonID. PersonFunctions, the type parameter of PersonHandler, holds an RSA
 * private key. GetDpop uses that key to sign a PS256 JWT. The JWT's header carries the matching
 * public key, and its payload ties the proof to the request URL and to a hash of the access token.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Xml.Serialization;
using System.ServiceModel;
using System.ServiceModel.Description;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Net.Http;
using System.Net.Http.Headers;
using System.IO;
using Jose;
using Rallavik.Privilix.Helpers;
using Newtonsoft.Json;
using System.Dynamic;

namespace Rallavik.Privilix.Commands
{
    public static partial class PSPersonV3
    {
    }

    #region personIDs

    public class PSPersonID
    {
        public List<Guid> IDs = new List<Guid>();
        public int StartIndex;
        public int EndIndex;

        /// <summary>
        /// This instance method ignores its own object's state and returns a new PSPersonID.
        /// jsonContent must be indexable by "results", "startIndex" and "endIndex", and each result
        /// must convert to Guid.
        /// </summary>
        public PSPersonID GetPersonIDsFromJson(dynamic jsonContent)
        {
            var resultsAsGuid = new List<Guid>();

            var results = jsonContent["results"];

            foreach (var result in results)
            {
                Guid resultasGuid = (Guid)result;
                resultsAsGuid.Add(resultasGuid);
            }

            var pspersID = new PSPersonID();

            // The returned object gets its own copy of the parsed list.
            pspersID.IDs = new List<Guid>(resultsAsGuid);

            pspersID.StartIndex = (int)jsonContent["startIndex"];
            pspersID.EndIndex = (int)jsonContent["endIndex"];

            return pspersID;
        }
    }

    #endregion 

    #region Handler
    public class PersonHandler : BaseHandler<PersonHandler.PersonFunctions>
    {
        


        public PersonHandler() : base("") { }

        public class PersonFunctions : JsonFunctions
        {
            private string _rsaPrivateKey { get; set; }

            public PersonFunctions(string rsaPrivateKey)
            {
                _rsaPrivateKey = rsaPrivateKey;

            }

            public object GetJwt()
            {

                return null;
            }
            public object GetDpop(string url, string accessToken)
            {
                // Drops any query string, so "/p?x=1" gives "/p" for the htu claim; htm is always
                // POST, whatever the request.
                string url2 = url.Split('?')[0];

                var payloadClaims = new Dictionary<string, object>();
                payloadClaims.Add("jti", Guid.NewGuid().ToString("N"));
                payloadClaims.Add("htm", "POST");
                payloadClaims.Add("htu", url2);
                // iat is whole seconds since the Unix epoch; jti is a fresh 32-hex-digit GUID, so
                // each proof is unique.
                payloadClaims.Add("iat", Convert.ToInt64(JWT.UnixEpoch.GetSecondsSince(DateTimeOffset.UtcNow)));

                string ath = ComputeHash(accessToken);

                payloadClaims.Add("ath", ath);

                var pemString = _rsaPrivateKey;

                var rsa = new RSACryptoServiceProvider();

                // The key string must be RSA key XML, since FromXmlString parses it;
                // ExportParameters(false) then yields only the exponent and modulus for the jwk
                // header.
                rsa.FromXmlString(pemString);

                var publicKey = rsa.ExportParameters(false);

                var jwk = new Dictionary<string, object>
                        {
                            {"kty", "RSA"},
                            {"e", TokenHelper.Base64UrlEncode(publicKey.Exponent)},
                            {"n", TokenHelper.Base64UrlEncode(publicKey.Modulus)}
                        };

                var extraHeaders = new Dictionary<string, object>
                                   {
                                       {"typ", "dpop+jwt"},
                                       {"jwk", jwk}
                                   };


                string jwtDpop = Jose.JWT.Encode(payloadClaims, rsa, JwsAlgorithm.PS256, extraHeaders);

                return jwtDpop;
            }

            private string ComputeHash(string accessToken)
            {
                using (var sha512 = SHA256.Create())
                {
                    // Hashes the token's ASCII bytes with SHA-256 and returns the base64url digest
                    // used as the ath claim.
                    var computedHash = sha512.ComputeHash(Encoding.ASCII.GetBytes(accessToken));
                    var sha512Hashstring = TokenHelper.Base64UrlEncode(computedHash);

                    return sha512Hashstring;
                }
            }
        }
    }
    #endregion     
}
