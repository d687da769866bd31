using System;
using System.Collections.Generic;
using System.Globalization;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;

namespace OPUS.DataAccess.Main.ExternalService
{
    /// <summary>
    /// The live transport for the HPR lookup: the single place that owns HTTP I/O. Each method
    /// obtains the bearer token first, calls the Helsenorge API v1, deserializes the bare-array
    /// (people) or bare-object (person) response into <c>Helseperson</c>, and classifies every
    /// failure into the <c>HprTransportResult</c> envelope. The public methods block on
    /// <c>.Result</c> over the async helpers.
    /// </summary>
    public class HprHttpClient : IHprHttpClient
    {
        // Relative path templates per Helsenorge HPR v1. The base URL (ApiBaseUrl) carries
        // the /health-professional/ suffix.
        private const string PersonByHprNumberPathFormat = "v1/personer/{0}";
        private const string PersonSearchPath = "v1/personer";
        private const string PersonByNationalIdPath = "v1/personerutvidet"; // POST, {nationalId} body
        private const string BirthDateFormat = "yyyy-MM-dd";

        private readonly HprWebserviceSettings _settings;
        private readonly IMaskinportenTokenProvider _tokenProvider;
        private readonly double _timeoutSeconds = 30;

        public HprHttpClient(HprWebserviceSettings settings, IMaskinportenTokenProvider tokenProvider)
        {
            _settings = settings;
            _tokenProvider = tokenProvider;

            // Enable TLS 1.0, 1.1 and 1.2 once, not per-request.
            System.Net.ServicePointManager.SecurityProtocol =
                SecurityProtocolType.Tls | SecurityProtocolType.Tls11 |
                SecurityProtocolType.Tls12;
        }

        public HprTransportResult GetByHprNumber(int hprNumber)
        {
            return Task.Run(async () =>
                await GetAsync(BuildByHprNumberPath(hprNumber))).Result;
        }

        public HprTransportResult GetByNationalId(string nationalId)
        {
            return Task.Run(async () =>
                await PostByNationalIdAsync(nationalId)).Result;
        }

        public HprTransportResult SearchByNameAndBirthDate(string lastName, DateTime birthDate)
        {
            return Task.Run(async () =>
                await GetManyAsync(BuildSearchPath(lastName, birthDate))).Result;
        }

        private static string BuildByHprNumberPath(int hprNumber)
        {
            return string.Format(CultureInfo.InvariantCulture, PersonByHprNumberPathFormat, hprNumber);
        }

        // LastName is EscapeDataString-encoded; Birthdate is invariant-culture yyyy-MM-dd.
        private static string BuildSearchPath(string lastName, DateTime birthDate)
        {
            return PersonSearchPath
                + "?LastName=" + Uri.EscapeDataString(lastName)
                + "&Birthdate=" + birthDate.ToString(BirthDateFormat, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Obtain the token, GET one person object, interpret it, stamp it. Every failure is
        /// classified into the envelope.
        /// </summary>
        private async Task<HprTransportResult> GetAsync(string relativePath)
        {
            HprTransportResult result;

            if (string.IsNullOrEmpty(_settings.ApiBaseUrl))
                return HprTransportResult.TransportFailure(HprLookupErrorCategory.Configuration);

            HttpClient httpClient;
            try
            {
                httpClient = CreateClient();
            }
            catch (Exception ex)
            {
                // Token fetch/flow failure — its own classification (never an HTTP status).
                return Stamp(HprTransportResult.TransportFailure(ClassifyTokenFailure(ex)),
                    "Token request failed: " + _settings.TokenEndpoint, null);
            }

            try
            {
                using (httpClient)
                {
                    HttpResponseMessage response = await httpClient.GetAsync(_settings.ApiBaseUrl + relativePath);
                    result = await InterpretPersonResponseAsync(response);
                    result = Stamp(result, "GET " + _settings.ApiBaseUrl + relativePath, (int)response.StatusCode);
                }
            }
            catch (HttpRequestException)
            {
                result = HprTransportResult.TransportFailure(HprLookupErrorCategory.Connectivity);
            }
            catch (TaskCanceledException) // timed out (read-timeout surfaces here)
            {
                result = HprTransportResult.TransportFailure(HprLookupErrorCategory.Connectivity);
            }

            return result;
        }

        /// <summary>
        /// Obtain the token, POST the {nationalId} body as JSON to v1/personerutvidet, interpret
        /// the single extended object, stamp it. The stamped request text holds only the method
        /// and URL, never the national id. Every failure is classified into the envelope.
        /// </summary>
        private async Task<HprTransportResult> PostByNationalIdAsync(string nationalId)
        {
            HprTransportResult result;

            if (string.IsNullOrEmpty(_settings.ApiBaseUrl))
                return HprTransportResult.TransportFailure(HprLookupErrorCategory.Configuration);

            HttpClient httpClient;
            try
            {
                httpClient = CreateClient();
            }
            catch (Exception ex)
            {
                // Token fetch/flow failure — its own classification (never an HTTP status).
                return Stamp(HprTransportResult.TransportFailure(ClassifyTokenFailure(ex)),
                    "Token request failed: " + _settings.TokenEndpoint, null);
            }

            try
            {
                using (httpClient)
                {
                    var body = new { nationalId = nationalId };
                    var content = new StringContent(JsonConvert.SerializeObject(body), Encoding.UTF8, "application/json");
                    HttpResponseMessage response = await httpClient.PostAsync(
                        _settings.ApiBaseUrl + PersonByNationalIdPath, content);
                    result = await InterpretPersonResponseAsync(response);
                    result = Stamp(result, "POST " + _settings.ApiBaseUrl + PersonByNationalIdPath, (int)response.StatusCode);
                }
            }
            catch (HttpRequestException)
            {
                result = HprTransportResult.TransportFailure(HprLookupErrorCategory.Connectivity);
            }
            catch (TaskCanceledException) // timed out (read-timeout surfaces here)
            {
                result = HprTransportResult.TransportFailure(HprLookupErrorCategory.Connectivity);
            }

            return result;
        }

        /// <summary>
        /// Obtain the token, GET the people list, interpret the bare JSON array, stamp it.
        /// </summary>
        private async Task<HprTransportResult> GetManyAsync(string relativePath)
        {
            HprTransportResult result;

            if (string.IsNullOrEmpty(_settings.ApiBaseUrl))
                return HprTransportResult.TransportFailure(HprLookupErrorCategory.Configuration);

            HttpClient httpClient;
            try
            {
                httpClient = CreateClient();
            }
            catch (Exception ex)
            {
                // Token fetch/flow failure — its own classification (never an HTTP status).
                return Stamp(HprTransportResult.TransportFailure(ClassifyTokenFailure(ex)),
                    "Token request failed: " + _settings.TokenEndpoint, null);
            }

            try
            {
                using (httpClient)
                {
                    HttpResponseMessage response = await httpClient.GetAsync(_settings.ApiBaseUrl + relativePath);
                    result = await InterpretPeopleResponseAsync(response);
                    result = Stamp(result, "GET " + _settings.ApiBaseUrl + relativePath, (int)response.StatusCode);
                }
            }
            catch (HttpRequestException)
            {
                result = HprTransportResult.TransportFailure(HprLookupErrorCategory.Connectivity);
            }
            catch (TaskCanceledException)
            {
                result = HprTransportResult.TransportFailure(HprLookupErrorCategory.Connectivity);
            }

            return result;
        }

        /// <summary>
        /// Classify a single-person response: 404 → not-found; any other non-2xx → http-error
        /// with its status; 2xx → deserialize the person object (ok-one); a body that is null
        /// or does not deserialize to a person → unexpected-shape.
        /// </summary>
        private async Task<HprTransportResult> InterpretPersonResponseAsync(HttpResponseMessage response)
        {
            if ((int)response.StatusCode == 404)
                return HprTransportResult.NotFound();

            if (!response.IsSuccessStatusCode)
                return HprTransportResult.HttpError((int)response.StatusCode);

            string content = await response.Content.ReadAsStringAsync();
            try
            {
                Helseperson person = JsonConvert.DeserializeObject<Helseperson>(content);
                return person == null
                    ? HprTransportResult.UnexpectedShape()
                    : HprTransportResult.Ok(person);
            }
            catch (JsonException)
            {
                return HprTransportResult.UnexpectedShape();
            }
        }

        /// <summary>
        /// Classify a people-list response: any non-2xx → http-error with its status; 2xx →
        /// deserialize the bare JSON array; a body that is null or not an array →
        /// unexpected-shape.
        /// </summary>
        private async Task<HprTransportResult> InterpretPeopleResponseAsync(HttpResponseMessage response)
        {
            if (!response.IsSuccessStatusCode)
                return HprTransportResult.HttpError((int)response.StatusCode);

            string content = await response.Content.ReadAsStringAsync();

            // An empty or null body deserializes to null; that is reported as unexpected-shape
            // so it is not mistaken for an empty result list.
            try
            {
                List<Helseperson> people = JsonConvert.DeserializeObject<List<Helseperson>>(content);
                return people == null
                    ? HprTransportResult.UnexpectedShape()
                    : HprTransportResult.OkMany(people);
            }
            catch (JsonException)
            {
                return HprTransportResult.UnexpectedShape();
            }
        }

        private static HprTransportResult Stamp(HprTransportResult result, string request, int? responseStatus)
        {
            result.Request = request;
            result.ResponseStatus = responseStatus;
            return result;
        }

        /// <summary>
        /// Classifies an exception thrown while obtaining the token in <c>CreateClient()</c>.
        /// A <c>TaskCanceledException</c> or <c>HttpRequestException</c> anywhere in the
        /// inner-exception chain classifies Connectivity; everything else classifies
        /// Authentication. Classification-only, no side effects.
        /// </summary>
        public static HprLookupErrorCategory ClassifyTokenFailure(Exception ex)
        {
            // Walk the wrap chain via Exception.InnerException.
            for (Exception e = ex; e != null; e = e.InnerException)
            {
                if (e is TaskCanceledException || e is HttpRequestException)
                    return HprLookupErrorCategory.Connectivity;
            }
            return HprLookupErrorCategory.Authentication;
        }

        private HttpClient CreateClient()
        {
            var client = new HttpClient
            {
                Timeout = TimeSpan.FromSeconds(_timeoutSeconds),
                DefaultRequestHeaders =
                {
                    Authorization = new AuthenticationHeaderValue("Bearer", _tokenProvider.GetAccessToken())
                }
            };

            client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));

            return client;
        }
    }
}
