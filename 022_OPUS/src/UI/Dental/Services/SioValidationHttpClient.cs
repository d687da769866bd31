/*
 * Posts a list of dental treatments, together with an age and birth date, to a remote API that
 * checks them for special subsidy eligibility. It authenticates with an Azure AD
 * client-credentials token. The constructor loads the base URL and credentials from settings.
 * ValidateTreatmentsForSte then gets a token through GetAccessToken, which reuses the cached one
 * while IsTokenValid accepts it, sends the request as JSON and deserializes the reply. The token
 * lives in a static field, so every instance shares it, and the nested classes define the JSON
 * shapes sent and received.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using Newtonsoft.Json;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.UI.Dental.Services
{
    public class SioValidationHttpClient
    {
        private readonly string _baseUrl;
        private readonly string _clientId;
        private readonly string _clientSecret;
        private readonly string _tenantId;
        private readonly string _scope;
        /// <summary>
        /// Because it is static, a token fetched by one instance is reused by all others until it
        /// nears expiry; it is overwritten on each validation call.
        /// </summary>
        private static string _token;
        private const string TOKEN_ENDPOINT_TEMPLATE = "https://login.microsoftonline.com/{0}/oauth2/v2.0/token";

        /// <summary>
        /// Reads setting 5020 entries 0 to 4 once per instance; the casts expect string values, and
        /// an existing instance never sees settings changed later.
        /// </summary>
        public SioValidationHttpClient()
        {
            var settingController = new SettingController();
            _baseUrl = (string)settingController.GetSetting(5020, 0);
            _clientId = (string)settingController.GetSetting(5020, 1);
            _clientSecret = (string)settingController.GetSetting(5020, 2);
            _tenantId = (string)settingController.GetSetting(5020, 3);
            _scope = (string)settingController.GetSetting(5020, 4);
        }

        public ValidationResponse ValidateTreatmentsForSte(int age, DateTime birthDate, List<TreatmentDto> treatments)
        {
            try
            {
                // Returns either the cached token or a freshly issued one. A configuration error
                // here escapes as InvalidOperationException rather than going through the
                // WebException handler below.
                _token = GetAccessToken();

                var requestData = new ValidationRequest
                {
                    Age = age,
                    BirthDate = birthDate.ToString("yyyy-MM-dd"),
                    Treatments = treatments
                };

                // Newtonsoft default settings keep the C# property names, so the body has Age,
                // BirthDate and Treatments keys.
                var requestJson = JsonConvert.SerializeObject(requestData);

                var request = (HttpWebRequest)WebRequest.Create($"{_baseUrl}/api/SioValidation/specialSubsidy");
                request.Method = "POST";
                request.ContentType = "application/json";
                request.Accept = "application/json";
                request.Headers.Add("Authorization", "Bearer " + _token);

                // The body must be written and the writer disposed before GetResponse sends the
                // request.
                using (var streamWriter = new StreamWriter(request.GetRequestStream()))
                {
                    streamWriter.Write(requestJson);
                    streamWriter.Flush();
                }

                using (var response = (HttpWebResponse)request.GetResponse())
                using (var streamReader = new StreamReader(response.GetResponseStream()))
                {
                    var responseText = streamReader.ReadToEnd();
                    // Deserialization errors propagate to the caller unwrapped.
                    var resultData = JsonConvert.DeserializeObject<ValidationResponse>(responseText);
                    return resultData;
                }
            }
            catch (WebException wex)
            {
                // An HTTP error status still carries a response, and its body goes into the
                // message. With no response, as on a timeout or refused connection, only a generic
                // message is thrown. Both cases wrap the original exception.
                if (wex.Response != null)
                {
                    using (var errorResponse = new StreamReader(wex.Response.GetResponseStream()))
                    {
                        var errorMessage = errorResponse.ReadToEnd();
                        throw new Exception($"SIO Validation API error: {errorMessage}", wex);
                    }
                }
                throw new Exception("Failed to connect to SIO Validation API", wex);
            }
        }

        private string GetAccessToken()
        {
            // Reuses the cached token while more than a minute of its lifetime remains.
            if (IsTokenValid())
            {
                return _token;
            }

            // Scope is optional and falls back to a default value; these three are required.
            if (string.IsNullOrEmpty(_clientId) || string.IsNullOrEmpty(_clientSecret) || string.IsNullOrEmpty(_tenantId))
            {
                throw new InvalidOperationException("SIO Connector Azure AD configuration is missing.");
            }

            string tokenEndpoint = string.Format(TOKEN_ENDPOINT_TEMPLATE, _tenantId);
            // Each value is escaped so that characters such as & or = inside the secret cannot
            // split the form fields.
            string body = $"client_id={Uri.EscapeDataString(_clientId)}&client_secret={Uri.EscapeDataString(_clientSecret)}&scope={Uri.EscapeDataString(_scope ?? "api://default/.default")}&grant_type=client_credentials";

            var request = (HttpWebRequest)WebRequest.Create(tokenEndpoint);
            request.Method = "POST";
            request.ContentType = "application/x-www-form-urlencoded";

            using (var streamWriter = new StreamWriter(request.GetRequestStream()))
            {
                streamWriter.Write(body);
                streamWriter.Flush();
            }

            using (var response = (HttpWebResponse)request.GetResponse())
            using (var streamReader = new StreamReader(response.GetResponseStream()))
            {
                var responseText = streamReader.ReadToEnd();
                var jsonResponse = JsonConvert.DeserializeObject<Dictionary<string, object>>(responseText);
                // Throws KeyNotFoundException if the reply has no access_token. Caching is done by
                // the caller, not here.
                return jsonResponse["access_token"].ToString();
            }
        }

        private bool IsTokenValid()
        {
            if (string.IsNullOrEmpty(_token))
            {
                return false;
            }

            // The exp claim is read as seconds since the Unix epoch.
            var payload = TokenHelper.DecodeJwtPayloadAsJObject(_token);
            if (payload != null)
            {
                var expiration = new DateTimeOffset(1970, 1, 1, 0, 0, 0, TimeSpan.Zero)
                    .AddSeconds(Convert.ToDouble(payload["exp"]));
                // Applies a 60-second margin: a token expiring 30 seconds from now counts as
                // expired, so it is refreshed before use instead of lapsing mid-call.
                return expiration.Subtract(TimeSpan.FromSeconds(60)) > DateTimeOffset.UtcNow;
            }
            return false;
        }
        /// <summary>
        /// Request body for the special-subsidy endpoint.
        /// </summary>
        public class ValidationRequest
        {
            public int Age { get; set; }
            public string BirthDate { get; set; }
            public List<TreatmentDto> Treatments { get; set; }
        }

        public class TreatmentDto
        {
            public int Id { get; set; }
            public string ProcedureCode { get; set; }
            public string ConditionCode { get; set; }
            /// <summary>
            /// Nullable, so a treatment with no tooth is sent as null.
            /// </summary>
            public int? ToothPosition { get; set; }
            public double Fee { get; set; }
            public int PriceType { get; set; }
            public string TreatmentDate { get; set; }
        }

        public class ValidationResponse
        {
            public string Message { get; set; }
            public List<ValidationResult> ValidationResults { get; set; }
        }

        /// <summary>
        /// Holds a treatment with separate flags for validity and subsidy eligibility, plus a
        /// free-text reason.
        /// </summary>
        public class ValidationResult
        {
            public TreatmentDto Treatment { get; set; }
            public bool IsValid { get; set; }
            public bool EligibleForSpecialSubsidy { get; set; }
            public string Reason { get; set; }
        }
    }
}
