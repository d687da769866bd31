/*
 * Gets an access token from Maskinporten with a signed JWT assertion. GetAccessToken first checks
 * that the client id, key id, private key and token endpoint are set. It then builds a new
 * assertion for each attempt and runs the async form post synchronously. After a cancelled request
 * it pauses half a second and retries once. BuildSignedAssertion and RequestTokenAsync share only
 * the settings object, and each post needs its own freshly built assertion.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

using Newtonsoft.Json;

using JWT.Algorithms;
using JWT.Builder;

using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;

namespace OPUS.DataAccess.Main.ExternalService
{
    // Resolves an OAuth2 access token from Digitaliseringsdirektoratet's Maskinporten by building a client-assertion
    // JWT, signing it RS256 with the configured RSA private key, and exchanging it for a bearer token.
    public class MaskinportenTokenProvider : IMaskinportenTokenProvider
    {
        private readonly HprWebserviceSettings _settings;

        public MaskinportenTokenProvider(HprWebserviceSettings settings)
        {
            _settings = settings;
        }

        public string GetAccessToken()
        {
            // Audience and Scope are not checked here, so an empty value passes through into the
            // assertion claims.
            if (string.IsNullOrEmpty(_settings.ClientId) || string.IsNullOrEmpty(_settings.Kid) ||
                string.IsNullOrEmpty(_settings.RsaPrivateKey) || string.IsNullOrEmpty(_settings.TokenEndpoint))
            {
                throw new InvalidOperationException("Maskinporten client is not configured - the HPR provider's Certificate row (CertificateType.MaskinportenHpr) is missing clientId/kid/rsaPrivateKey/tokenEndpoint.");
            }

            // Two attempts means at most one retry. A second cancellation is not caught, because
            // the filter requires attempt < maxAttempts, so it propagates as an
            // AggregateException.
            const int maxAttempts = 2;
            for (int attempt = 1; attempt <= maxAttempts; attempt++)
            {
                // Build a fresh JWT per attempt - it carries a short (60s) exp and a unique jti.
                string assertion = BuildSignedAssertion();
                try
                {
                    // Running on the thread pool and blocking on Result keeps the await off the
                    // caller's synchronization context. Failures therefore arrive wrapped in
                    // AggregateException, which is why the catch inspects InnerException.
                    Task<string> tokenTask = Task.Run(async () => await RequestTokenAsync(assertion));
                    string token = tokenTask.Result;
                    return token;
                }
                catch (AggregateException ex) when (attempt < maxAttempts && ex.InnerException is TaskCanceledException)
                {
                    // The request was cancelled (timed out) - wait briefly and retry once with a fresh JWT.
                    System.Threading.Thread.Sleep(500);
                }
            }

            throw new InvalidOperationException("Maskinporten token request did not complete.");
        }

        private string BuildSignedAssertion()
        {
            DateTimeOffset now = DateTimeOffset.UtcNow;
            // Worked example: at 1000 seconds since the epoch, nbf and iat are 1000 and exp is
            // 1060, which gives the 60-second window.
            var payload = new Dictionary<string, object>
                {
                    {"iss", _settings.ClientId},
                    {"aud", _settings.Audience},
                    {"scope", _settings.Scope},
                    {"jti", Guid.NewGuid()},
                    {"nbf", JWT.UnixEpoch.GetSecondsSince(now)},
                    {"iat", JWT.UnixEpoch.GetSecondsSince(now)},
                    {"exp", JWT.UnixEpoch.GetSecondsSince(now.AddSeconds(60))},
                };

            var rsa = System.Security.Cryptography.RSA.Create();
            // The key must be in the RSA XML format. Any other format makes FromXmlString throw,
            // and GetAccessToken does not catch that exception.
            rsa.FromXmlString(_settings.RsaPrivateKey);

            // The same RSA object serves as both the public and the private key, and the kid
            // header identifies to the endpoint which registered key signed the assertion.
            return JwtBuilder.Create()
            .WithAlgorithm(new RS256Algorithm(rsa, rsa))
            .AddHeader("kid", _settings.Kid)
            .AddClaims(payload)
            .Encode();
        }

        private async Task<string> RequestTokenAsync(string assertion)
        {
            // These ServicePointManager settings are process-wide, so they affect every later
            // connection in the process, not only this request.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls | System.Net.SecurityProtocolType.Tls11 | System.Net.SecurityProtocolType.Tls12;
            // Avoid the Expect: 100-continue round-trip.
            System.Net.ServicePointManager.Expect100Continue = false;

            // Fresh HttpClient per call with Connection: close.
            using (var httpClient = new HttpClient())
            {
                httpClient.DefaultRequestHeaders.ConnectionClose = true;

                var parameters = new[]
                {
                    new KeyValuePair<string, string>("grant_type", "urn:ietf:params:oauth:grant-type:jwt-bearer"),
                    new KeyValuePair<string, string>("assertion", assertion)
                };
                var content = new FormUrlEncodedContent(parameters);

                HttpResponseMessage response;
                try
                {
                    // Connection failures are rethrown as InvalidOperationException naming the
                    // endpoint. A timeout arrives as TaskCanceledException instead and is left for
                    // the retry in GetAccessToken.
                    response = await httpClient.PostAsync(_settings.TokenEndpoint, content);
                }
                catch (HttpRequestException e)
                {
                    throw new InvalidOperationException("Maskinporten token request failed to reach " + _settings.TokenEndpoint, e);
                }

                // The body is read before the status check so that the text of an error response
                // can go into the exception message.
                var responseContents = await response.Content.ReadAsStringAsync();
                if (!response.IsSuccessStatusCode)
                {
                    throw new InvalidOperationException("Maskinporten token request failed with " + (int)response.StatusCode + ": " + responseContents);
                }

                dynamic result = JsonConvert.DeserializeObject<object>(responseContents);
                return Convert.ToString(result["access_token"]);
            }
        }
    }
}
