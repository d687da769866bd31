/*
 * Sends JSON requests to a FHIR-style REST service with RestSharp and wraps each reply in a
 * Response. Every public call reads an API version from the token and rewrites the path for it. It
 * then prefixes the host with a subdomain chosen from that path and builds the headers in
 * GetRestRequest. V2 requests carry a DPoP proof signed with RsaPrivateKey, and other versions use
 * a Bearer token. When Controller.IsLogToFile is on, each exchange is appended to a log file.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using JWT;
using Jose;
using Newtonsoft.Json;
using Rallavik.SFM.Helpers;
using OPUS.BusinessLogic.Entities.SFM;
using OPUS.BusinessLogic.Enums;
using RestSharp;

namespace Rallavik.SFM.Commands
{
    public abstract class BaseHandler<TRequest> where TRequest : JsonFunctions
    {
        /// <summary>
        /// These are read at send time, so they must be set before a call: UserAgent goes on each
        /// RestClient, XPractitionerPseudo becomes a header (0 if never set), and RsaPrivateKey
        /// signs V2 proofs.
        /// </summary>
        internal string UserAgent;
        internal int XPractitionerPseudo;
        internal string RsaPrivateKey;

        public BaseHandler()
        {
            // Runs on every construction and sets the process-wide protocol, so later connections
            // from any code in the process use TLS 1.2.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }
        public Response HandleAPICallPost(string baseUri, string requestUri, object payload, string token, string pointOfCare)
        {
            // The version is read before the path is rewritten, because the subdomain choice and
            // the DPoP URL both work on the rewritten path.
            var version = ApiHelper.GetVersionFromToken(token);
            requestUri = ApiHelper.ToVersionedPath(requestUri, version);

            // The full URL becomes the proof's htu and is built the same way as the client address
            // below, so the signed URL matches the requested one.
            var request = GetRestRequest(requestUri, Method.POST, token, pointOfCare, version, GetAbsoluteUri(AddSubdomain(baseUri, requestUri), requestUri));

            request.AddJsonBody(payload);

            var uri = AddSubdomain(baseUri, requestUri);

            var client = new RestClient(uri) { UserAgent = UserAgent } as IRestClient;
            var response = client.Execute(request);


            if (Controller.IsLogToFile)
            {
                LogToFile("POST: " + GetAbsoluteUri(uri, requestUri), JsonConvert.SerializeObject(payload), response.Content, token);
            }

            // Any 2xx code returns the raw body as a success; every other code goes to the
            // Response constructor that takes the failed reply.
            if (IsSuccess(response.StatusCode))
            {
                return new Response { JsonData = response.Content, StatusCode = response.StatusCode, ResponseType = SfmResponseType.Success };
            }
            else
            {
                return new Response(response);
            }
        }
        /// <summary>
        /// Follows the same flow as the POST call, with PUT as the verb.
        /// </summary>
        public Response HandleAPICallPut(string baseUri, string requestUri, object payload, string token, string pointOfCare)
        {
            var version = ApiHelper.GetVersionFromToken(token);
            requestUri = ApiHelper.ToVersionedPath(requestUri, version);

            var request = GetRestRequest(requestUri, Method.PUT, token, pointOfCare, version, GetAbsoluteUri(AddSubdomain(baseUri, requestUri), requestUri));

            request.AddJsonBody(payload);

            var uri = AddSubdomain(baseUri, requestUri);

            var client = new RestClient(uri) { UserAgent = UserAgent } as IRestClient;
            var response = client.Execute(request);


            if (Controller.IsLogToFile)
            {
                LogToFile("PUT: " + GetAbsoluteUri(uri, requestUri), JsonConvert.SerializeObject(payload), response.Content, token);
            }

            if (IsSuccess(response.StatusCode))
            {
                return new Response { JsonData = response.Content, StatusCode = response.StatusCode, ResponseType = SfmResponseType.Success };
            }
            else
            {
                return new Response(response);
            }
        }
        /// <summary>
        /// Follows the same flow with no body, and the log records an empty request.
        /// </summary>
        public Response HandleAPICallGet(string baseUri, string requestUri, string token, string pointOfCare)
        {
            var version = ApiHelper.GetVersionFromToken(token);
            requestUri = ApiHelper.ToVersionedPath(requestUri, version);

            var request = GetRestRequest(requestUri, Method.GET, token, pointOfCare, version, GetAbsoluteUri(AddSubdomain(baseUri, requestUri), requestUri));

            var uri = AddSubdomain(baseUri, requestUri);

            var client = new RestClient(uri) { UserAgent = UserAgent } as IRestClient;
            var response = client.Execute(request);

            if (Controller.IsLogToFile)
            {
                LogToFile("GET: " + GetAbsoluteUri(uri, requestUri), "", response.Content, token);
            }

            if (IsSuccess(response.StatusCode))
            {
                return new Response { JsonData = response.Content, StatusCode = response.StatusCode, ResponseType = SfmResponseType.Success };
            }
            else
            {
                return new Response(response);
            }
        }

        /// <summary>
        /// The headers are the same for every verb except authorization: V2 adds a DPoP proof over
        /// fullUrl and the method and uses the DPoP scheme, while any other version sends the token
        /// as Bearer.
        /// </summary>
        private RestRequest GetRestRequest(
            string requestUri,
            Method method,
            string token,
            string pointOfCare,
            SfmApiVersion version,
            string fullUrl)
        {
            var request = new RestRequest(requestUri, method) { RequestFormat = DataFormat.Json };
            request.AddHeader("cache-control", "no-cache");
            request.AddHeader("Accept", "application/fhir+json");
            request.AddHeader("content-type", "application/fhir+json");

            if (version == SfmApiVersion.V2)
            {
                request.AddHeader("DPoP", GetDpop(fullUrl, method, token));
                request.AddHeader("authorization", "DPoP " + token);
            }
            else
            {
                request.AddHeader("authorization", "Bearer " + token);
            }

            request.AddHeader("x-point-of-care", pointOfCare);
            request.AddHeader("x-practitioner-pseudo", XPractitionerPseudo.ToString());

            return request;
        }

        /// <summary>
        /// Builds a DPoP proof bound to this request and token. htm is the upper-cased method name
        /// (Method.POST gives POST), iat is the current Unix second, ath is the hashed token and
        /// jti makes each proof unique. The header carries the public key as a JWK, so the receiver
        /// can check the PS256 signature.
        /// </summary>
        protected string GetDpop(string url, Method method, string accessToken)
        {
            var fhirUri = url.Split('?')[0];

            var claims = new Dictionary<string, object>();
            claims.Add("jti", Guid.NewGuid().ToString("N"));
            claims.Add("htm", method.ToString().ToUpperInvariant());
            claims.Add("htu", fhirUri);
            claims.Add("iat", Convert.ToInt64(JWT.UnixEpoch.GetSecondsSince(DateTimeOffset.UtcNow)));
            claims.Add("ath", ComputeHash(accessToken));

            var rsa = new RSACryptoServiceProvider();
            rsa.FromXmlString(RsaPrivateKey);

            // Passing false exports only the exponent and modulus, so no private part of the key
            // reaches the header.
            var publicKey = rsa.ExportParameters(false);
            var jwk = new Dictionary<string, object>
            {
                { "kty", "RSA" } ,
                { "e", TokenHelper.Base64UrlEncode(publicKey.Exponent) } ,
                { "n", TokenHelper.Base64UrlEncode(publicKey.Modulus) }
            };
            var headers = new Dictionary<string, object>
            {
                { "typ", "dpop+jwt" },
                { "jwk", jwk }
            };

            var dpopJwt = Jose.JWT.Encode(claims, rsa, JwsAlgorithm.PS256, headers);

            return dpopJwt;
        }

        /// <summary>
        /// Hashes the token's ASCII bytes with SHA-256 and base64url-encodes the 32-byte digest;
        /// any non-ASCII character becomes '?' before hashing.
        /// </summary>
        private string ComputeHash(string accessToken)
        {
            using (var sha = SHA256.Create())
            {
                var tokenHash = sha.ComputeHash(Encoding.ASCII.GetBytes(accessToken));
                return TokenHelper.Base64UrlEncode(tokenHash);
            }
        }

        private string AddSubdomain(string baseUri, string requestUri)
        {
            var subdomain = "datashare";
            if (requestUri.StartsWith("api/"))
            {
                subdomain = "session";
            }

            var uri = new Uri(baseUri);
            var uriBuilder = new UriBuilder(uri)
            {
                Host = subdomain + '.' + uri.Host
            };

            return uriBuilder.Uri.ToString();
        }
        private bool IsSuccess(HttpStatusCode code)
        {
            // Divides the code by 100 and truncates the result: 204 gives 2 and succeeds, while
            // 302 gives 3 and fails.
            double statusCode = (int)code;
            var statusGroup = (int)(statusCode / 100);
            return statusGroup == 2;
        }

        /// <summary>
        /// Writes one entry with the local time, the token, the URL, the request body (only if
        /// non-empty) and the response, then flushes and closes the writer. A non-empty token is
        /// written as ***.
        /// </summary>
        private void WriteText(StreamWriter writer, string url, string requestData, string responseData, string token)
        {
            writer.WriteLine(DateTime.Now);
            writer.WriteLine("Token:");
            writer.WriteLine(string.IsNullOrEmpty(token) ? token : "***");
            writer.WriteLine();
            writer.WriteLine("Request:");
            writer.WriteLine(url);
            writer.WriteLine();
            if (!string.IsNullOrEmpty(requestData))
            {
                writer.WriteLine(requestData);
                writer.WriteLine();
            }
            writer.WriteLine("Response:");
            writer.WriteLine(responseData);
            writer.WriteLine();
            writer.WriteLine();

            writer.Flush();
            writer.Close();
        }
        private void LogToFile(string url, string requestData, string responseData, string token)
        {
            // Creates the file on first use and appends afterwards, so entries build up across
            // calls and runs.
            string path = Controller.LogFileName;

            if (!File.Exists(path))
            {
                // Create a file to write to.   
                using (StreamWriter sw = File.CreateText(path))
                {
                    WriteText(sw, url, requestData, responseData, token);
                }
            }
            else
            {
                // This text is always added, making the file longer over time  
                using (StreamWriter sw = File.AppendText(path))
                {
                    WriteText(sw, url, requestData, responseData, token);
                }
            }
        }

        private string GetAbsoluteUri(string uri, string requestUri)
        {
            var baseUri = new Uri(uri);
            Uri uriFull = new Uri(baseUri,requestUri);
            return uriFull.AbsoluteUri;
        }
    }
}
