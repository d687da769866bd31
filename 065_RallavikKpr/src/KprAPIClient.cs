/*
 * Fetches diagnosis and procedure watermarks from an HTTP cloud API, posts diagnosis and procedure
 * payloads to it, and turns each failure into a logged exception. The public methods build a URL
 * from the base URL, go through PostJson (for posts) to SendRequest, then deserialize the trimmed
 * body into a WatermarkResponse and log any message the server put in it. Posts send the token
 * from a given WatermarkResponse in a header, and they reject any reply whose new token is
 * missing. A 429 reply with a usable Retry-After header becomes a KprThrottleException whose block
 * time is clamped to between 15 minutes and 12 hours. Any other HTTP error is rethrown as a
 * WebException whose message holds the status.
 */
using log4net;
using Newtonsoft.Json;
using Rallavik.Kpr.Models;
using System;
using System.Globalization;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;

namespace Rallavik.Kpr
{
    public static class KprApiClient
    {
        /// <summary>
        /// Sent only when the token passed to SendRequest is non-empty, so the GET watermark calls
        /// never carry it.
        /// </summary>
        private const string WatermarkTokenHeaderName = "X-Opus-Watermark-Token";
        private const string RetryAfterHeaderName = "Retry-After";
        /// <summary>
        /// The standard "r" (RFC 1123) pattern, used to read the HTTP-date form of Retry-After.
        /// </summary>
        private const string RetryAfterDateFormat = "r";
        /// <summary>
        /// Kept as an int so it can be a case label in DescribeHttpStatus; it is cast to
        /// HttpStatusCode where compared with a response status.
        /// </summary>
        private const int TooManyRequestsStatusCode = 429;
        private static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Trimming the trailing slash makes "base/" and "base" yield the same path.
        /// expandedLogging comes from the caller here because there is no WatermarkResponse yet.
        /// Unlike the post methods, a null deserialized result is returned as is rather than
        /// rejected; LogServerMessage skips it.
        /// </summary>
        public static WatermarkResponse GetDiagnosisWatermarkForClinic(string baseUrl, string apiKey, int clinicRID, bool expandedLogging, CancellationToken ct)
        {
            var url = new Uri($"{baseUrl.TrimEnd('/')}/kpr/api/v1/watermark/GetWatermark?clinicRID={clinicRID}&type=Diagnosis");

            var response = SendRequest(url, apiKey, "GET", null, null, expandedLogging, ct);
            var watermarkResponse = JsonConvert.DeserializeObject<WatermarkResponse>(response.Trim());
            LogServerMessage(watermarkResponse);

            return watermarkResponse;
        }

        /// <summary>
        /// Same flow as the diagnosis fetch, with type=Procedure in the query string.
        /// </summary>
        public static WatermarkResponse GetProcedureWatermarkForClinic(string baseUrl, string apiKey, int clinicRID, bool expandedLogging, CancellationToken ct)
        {
            var url = new Uri($"{baseUrl.TrimEnd('/')}/kpr/api/v1/watermark/GetWatermark?clinicRID={clinicRID}&type=Procedure");

            var response = SendRequest(url, apiKey, "GET", null, null, expandedLogging, ct);
            var watermarkResponse = JsonConvert.DeserializeObject<WatermarkResponse>(response.Trim());
            LogServerMessage(watermarkResponse);

            return watermarkResponse;
        }

        /// <summary>
        /// watermarkResponse must be non-null, because both its Token and its ExpandedLogging flag
        /// are read to drive the request.
        /// </summary>
        public static WatermarkResponse PostDiagnosis(
            string baseUrl,
            string apiKey,
            WatermarkResponse watermarkResponse,
            DiagnosisRawPayload payload,
            CancellationToken ct)
        {

            var responseBody = PostJson(
                baseUrl,
                apiKey,
                watermarkResponse.Token,
                watermarkResponse.ExpandedLogging,
                "kpr/api/v1/PostDiagnosis",
                payload, ct).Trim();
            
            // Checked after the call returns, so a cancel that arrives after the body was read
            // still throws OperationCanceledException instead of returning a result.
            ct.ThrowIfCancellationRequested();

            var postResponse = JsonConvert.DeserializeObject<WatermarkResponse>(responseBody);
            LogServerMessage(postResponse);

            if (postResponse == null)
            {
                throw new InvalidOperationException("Cloud API returned null WatermarkResponse after PostDiagnosis.");
            }

            // A reply without a token is treated as a failure, and the raw body is put into the
            // message to help diagnosis.
            if (string.IsNullOrWhiteSpace(postResponse.Token))
            {
                throw new InvalidOperationException(
                    "Cloud API returned WatermarkResponse without Token after PostDiagnosis. " +
                    "Body: " + responseBody);
            }

            return postResponse;
        }

        /// <summary>
        /// Mirrors PostDiagnosis but sends a ProcedureRawPayload to the PostProcedure path, using
        /// the same token and null checks.
        /// </summary>
        public static WatermarkResponse PostProcedure(
        string baseUrl,
        string apiKey,
        WatermarkResponse watermarkResponse,
        ProcedureRawPayload payload,
        CancellationToken ct)
        {
            var responseBody = PostJson(
                baseUrl,
                apiKey,
                watermarkResponse.Token,
                watermarkResponse.ExpandedLogging,
                "kpr/api/v1/PostProcedure",
                payload, ct).Trim();

            ct.ThrowIfCancellationRequested();

            var postResponse = JsonConvert.DeserializeObject<WatermarkResponse>(responseBody);
            LogServerMessage(postResponse);

            if (postResponse == null)
            {
                throw new InvalidOperationException("Cloud API returned null WatermarkResponse after PostDiagnosis.");
            }

            if (string.IsNullOrWhiteSpace(postResponse.Token))
            {
                throw new InvalidOperationException(
                    "Cloud API returned WatermarkResponse without Token after PostDiagnosis. " +
                    "Body: " + responseBody);
            }

            return postResponse;
        }

        /// <summary>
        /// Joins base and path with exactly one slash: "base/" plus a path gives "base/kpr/...".
        /// The payload is serialized with default Newtonsoft settings.
        /// </summary>
        private static string PostJson<T>(
            string baseUrl,
            string apiKey,
            string token,
            bool expandedLogging,
            string pathAndQuery,
            T payload,
            CancellationToken ct)
        {
            var url = new Uri(baseUrl.TrimEnd('/') + "/" + pathAndQuery);
            var json = JsonConvert.SerializeObject(payload);
            var response = SendRequest(url, apiKey, "POST", json, token, expandedLogging, ct);

            return response;
        }

        /// <summary>
        /// Returns the raw response body on success. On failure it logs and throws
        /// KprThrottleException, WebException or the original exception.
        /// </summary>
        private static string SendRequest(
            Uri url,
            string apiKey,
            string method,
            string body,
            string token,
            bool expandedLogging,
            CancellationToken ct)
        {
            // Runs on every call. The OR adds the listed protocols to the process-wide setting
            // without removing any that were already enabled.
            EnsureTlsCompatibility();
            // Logged before sending, so the request appears in debug output even when the
            // connection fails.
            LogCloudRequest(url, method, body, token, expandedLogging);

            var request = (HttpWebRequest)WebRequest.Create(url);
            request.Method = method;
            request.Headers["X-Api-Key"] = apiKey;

            if (!string.IsNullOrEmpty(token))
            {
                request.Headers[WatermarkTokenHeaderName] = token;
            }

            // Aborting on cancellation makes GetRequestStream or GetResponse throw a WebException
            // with status RequestCanceled. Disposing the registration afterwards stops a later
            // cancel from aborting a finished request.
            using (ct.Register(request.Abort))
            {
                if (!string.IsNullOrEmpty(body))
                {
                    var bytes = Encoding.UTF8.GetBytes(body);
                    request.ContentType = "application/json";
                    // ContentLength must be the UTF-8 byte count, not the character count; "é" is
                    // one char but two bytes.
                    request.ContentLength = bytes.Length;

                    using (var stream = request.GetRequestStream())
                    {
                        stream.Write(bytes, 0, bytes.Length);
                    }
                }
                else
                {
                    // A request with no body declares zero length explicitly rather than leaving
                    // the length unset.
                    request.ContentLength = 0;
                }

                try
                {
                    using (var response = (HttpWebResponse)request.GetResponse())
                    {
                        // The body is read inside the using block, so the response is disposed
                        // only after it has been read and logged.
                        var result = ReadResponse(response);
                        LogCloudResponse(url, method, response, result, expandedLogging);
                        return result;
                    }
                }
                catch (WebException ex)
                {
                    // A response object exists, so the server did answer, with an error status.
                    if (ex.Response is HttpWebResponse errorResponse)
                    {
                        var errorBody = ReadResponse(errorResponse);
                        var nowUtc = DateTimeOffset.UtcNow;
                        var retryAfterHeaderValue = errorResponse.Headers[RetryAfterHeaderName];
                        // Retry-After is only honoured on 429. A 429 with a missing, unparseable
                        // or non-positive header falls through to the generic error path below.
                        var blockedUntilUtc = errorResponse.StatusCode == (HttpStatusCode)TooManyRequestsStatusCode
                            ? ParseRetryAfterHeader(retryAfterHeaderValue, nowUtc)
                            : null;

                        if (blockedUntilUtc.HasValue)
                        {
                            LogCloudThrottle(url, method, retryAfterHeaderValue, blockedUntilUtc.Value, errorBody);
                            // The absolute block time and the delay both use the same nowUtc, so
                            // the delay equals the clamped value.
                            throw new KprThrottleException(
                                blockedUntilUtc.Value,
                                blockedUntilUtc.Value - nowUtc,
                                retryAfterHeaderValue,
                                $"KPR CloudAPI throttled request. Method={method}, Url={url}, RetryAfter={retryAfterHeaderValue}, BlockedUntilUtc={blockedUntilUtc.Value:O}",
                                ex);
                        }

                        Logger.Error(
                            $"KPR CloudAPI call failed. {DescribeHttpStatus((int)errorResponse.StatusCode)} Method={method}, Url={url}, StatusCode={(int)errorResponse.StatusCode}, StatusDescription={errorResponse.StatusDescription}",
                            ex);

                        if (expandedLogging && Logger.IsDebugEnabled)
                        {
                            Logger.Debug($"KPR CloudAPI failure response body. Method={method}, Url={url}, Body={(string.IsNullOrEmpty(errorBody) ? "<empty>" : errorBody)}");
                        }

                        // The new exception keeps the original Status and Response but gets a
                        // short "HTTP code description" message.
                        throw new WebException(
                            $"HTTP {(int)errorResponse.StatusCode} {errorResponse.StatusDescription}",
                            ex,
                            ex.Status,
                            ex.Response);
                    }

                    // No HTTP response at all (DNS, TLS, connection closed, timeout...). Distinguish cancel from other failures.
                    if (ex.Status != WebExceptionStatus.RequestCanceled)
                    {
                        // A cancellation is rethrown without an error log, because an abort is
                        // expected when the token fires.
                        Logger.Error(
                            $"KPR CloudAPI call failed without an HTTP response. {DescribeWebExceptionStatus(ex.Status)} Method={method}, Url={url}",
                            ex);
                    }

                    // A bare throw keeps the original stack trace.
                    throw;
                }
                catch (Exception ex)
                {
                    // Exceptions thrown inside the WebException handler above do not reach this
                    // sibling catch, so the throttle and wrapped WebException are not logged
                    // twice.
                    Logger.Error($"Unexpected error while calling KPR CloudAPI. Method={method}, Url={url}", ex);
                    throw;
                }
            }
        }

        /// <summary>
        /// A null response stream yields an empty string rather than an exception. StreamReader
        /// detects a byte-order mark and otherwise decodes as UTF-8.
        /// </summary>
        private static string ReadResponse(HttpWebResponse response)
        {
            using (var streamm = response.GetResponseStream())
            {
                if (streamm == null)
                {
                    return string.Empty;
                }

                using (var reader = new StreamReader(streamm))
                {
                    return reader.ReadToEnd();
                }
            }
        }

        /// <summary>
        /// Requires both the per-call flag and log4net debug level. The body is logged in full, but
        /// the token only as present or absent.
        /// </summary>
        private static void LogCloudRequest(Uri url, string method, string body, string token, bool expandedLogging)
        {
            if (!expandedLogging || !Logger.IsDebugEnabled)
            {
                return;
            }

            Logger.Debug(
                $"KPR CloudAPI request. Method={method}, Url={url}, TokenPresent={!string.IsNullOrEmpty(token)}, Body={(string.IsNullOrEmpty(body) ? "<empty>" : body)}");
        }

        /// <summary>
        /// Uses the same double gate as the request log, so success bodies appear only at debug
        /// level with expanded logging on.
        /// </summary>
        private static void LogCloudResponse(Uri url, string method, HttpWebResponse response, string responseBody, bool expandedLogging)
        {
            if (!expandedLogging || !Logger.IsDebugEnabled)
            {
                return;
            }

            Logger.Debug(
                $"KPR CloudAPI response. Method={method}, Url={url}, StatusCode={(int)response.StatusCode}, StatusDescription={response.StatusDescription}, Body={(string.IsNullOrEmpty(responseBody) ? "<empty>" : responseBody)}");
        }

        private static void EnsureTlsCompatibility()
        {
            ServicePointManager.SecurityProtocol |= SecurityProtocolType.Tls |
                                                    SecurityProtocolType.Tls11 |
                                                    SecurityProtocolType.Tls12;
        }

        /// <summary>
        /// Clamp bounds for Retry-After: "60" seconds becomes 15 minutes, and "86400" (one day)
        /// becomes 12 hours.
        /// </summary>
        private static readonly TimeSpan MinimumRetryAfterDelay = TimeSpan.FromMinutes(15);
        private static readonly TimeSpan MaximumRetryAfterDelay = TimeSpan.FromHours(12);

        /// <summary>
        /// Parses a <c>Retry-After</c> header value (either a delay in seconds or an HTTP-date)
        /// and returns the time at which the cloud will accept further traffic again.
        /// Returns <c>null</c> when the header is absent or unparseable.
        /// </summary>
        private static DateTimeOffset? ParseRetryAfterHeader(string retryAfterHeaderValue, DateTimeOffset nowUtc)
        {
            if (string.IsNullOrWhiteSpace(retryAfterHeaderValue))
            {
                return null;
            }

            TimeSpan delay;
            // The integer form is tried first. A negative number parses here, then is rejected by
            // the positive-delay check.
            if (int.TryParse(retryAfterHeaderValue, NumberStyles.Integer, CultureInfo.InvariantCulture, out var seconds))
            {
                delay = TimeSpan.FromSeconds(seconds);
            }
            else if (DateTimeOffset.TryParseExact(
                         retryAfterHeaderValue,
                         RetryAfterDateFormat,
                         CultureInfo.InvariantCulture,
                         DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal,
                         out var retryAfterDate))
            {
                // An HTTP-date is turned into a delay relative to the same nowUtc that the caller
                // uses for the exception.
                delay = retryAfterDate - nowUtc;
            }
            else
            {
                return null;
            }

            // A zero delay or a date in the past returns null, so a 429 with "Retry-After: 0" is
            // treated as an ordinary HTTP error.
            if (delay <= TimeSpan.Zero)
            {
                return null;
            }

            // Example: "120" gives 2 minutes, which is raised to the 15-minute minimum, so the
            // result is nowUtc plus 15 minutes.
            return nowUtc.Add(ClampRetryAfterDelay(delay));
        }

        private static TimeSpan ClampRetryAfterDelay(TimeSpan retryAfterDelay)
        {
            if (retryAfterDelay < MinimumRetryAfterDelay)
            {
                return MinimumRetryAfterDelay;
            }

            if (retryAfterDelay > MaximumRetryAfterDelay)
            {
                return MaximumRetryAfterDelay;
            }

            return retryAfterDelay;
        }

        /// <summary>
        /// Logged at Warn with the response body whatever the expandedLogging setting, unlike the
        /// debug request and response logs.
        /// </summary>
        private static void LogCloudThrottle(Uri url, string method, string retryAfterHeaderValue, DateTimeOffset blockedUntilUtc, string responseBody)
        {
            Logger.Warn(
                $"KPR CloudAPI throttled request. Method={method}, Url={url}, RetryAfter={retryAfterHeaderValue}, BlockedUntilUtc={blockedUntilUtc:O}, ResponseBody={(string.IsNullOrEmpty(responseBody) ? "<empty>" : responseBody)}");
        }

        /// <summary>
        /// MessageLevel is trimmed and compared case-insensitively. "Error" logs at Error, and
        /// "Warn" or "Warning" logs at Warn. Any other value, including null, empty or "Debug",
        /// logs at Info.
        /// </summary>
        private static void LogServerMessage(WatermarkResponse response)
        {
            if (response == null || string.IsNullOrWhiteSpace(response.Message))
            {
                return;
            }

            var messageLevel = (response.MessageLevel ?? string.Empty).Trim();

            if (string.Equals(messageLevel, "Error", StringComparison.OrdinalIgnoreCase))
            {
                Logger.Error(response.Message);
                return;
            }

            if (string.Equals(messageLevel, "Warn", StringComparison.OrdinalIgnoreCase) ||
                string.Equals(messageLevel, "Warning", StringComparison.OrdinalIgnoreCase))
            {
                Logger.Warn(response.Message);
                return;
            }

            Logger.Info(response.Message);
        }

        /// <summary>
        /// Gives the readable prefix for the error log line. The numeric status is also logged
        /// separately, so unknown codes keep their number through the default text.
        /// </summary>
        private static string DescribeHttpStatus(int statusCode)
        {
            switch (statusCode)
            {
                case 400:
                    return "The KPR cloud rejected the request as invalid (400 Bad Request).";

                case 401:
                case 403:
                    return $"The KPR cloud rejected the request as unauthorized - check the API key ({statusCode}).";

                case 404:
                    return "The KPR cloud endpoint was not found (404).";

                case 408:
                    return "The KPR cloud reported a request timeout (408).";

                case TooManyRequestsStatusCode:
                    return $"The KPR cloud is rate limiting requests ({TooManyRequestsStatusCode}).";

                case 500:
                    return "The KPR cloud encountered an internal error (500).";

                case 502:
                    return "The KPR cloud returned a bad gateway error (502) - the service may be restarting.";

                case 503:
                    return "The KPR cloud is temporarily unavailable (503) - the service may be restarting or overloaded.";

                case 504:
                    return "The KPR cloud gateway timed out (504).";

                default:
                    return $"The KPR cloud returned an unexpected status code ({statusCode}).";
            }
        }

        /// <summary>
        /// Pipeline, cancel, protocol and closed-connection statuses share the default text, which
        /// shows the enum name.
        /// </summary>
        private static string DescribeWebExceptionStatus(WebExceptionStatus status)
        {
            switch (status)
            {
                case WebExceptionStatus.ConnectFailure:
                    return "Could not connect to the KPR cloud - check network connectivity and the configured CloudAppBaseUrl.";
                case WebExceptionStatus.NameResolutionFailure:
                    return "Could not resolve the KPR cloud host name (DNS) - check the configured CloudAppBaseUrl.";
                case WebExceptionStatus.Timeout:
                    return "The request to the KPR cloud timed out before a response was received.";
                case WebExceptionStatus.SendFailure:
                    return "The request to the KPR cloud could not be sent (connection dropped).";
                case WebExceptionStatus.ReceiveFailure:
                    return "The response from the KPR cloud could not be received (connection dropped).";
                case WebExceptionStatus.SecureChannelFailure:
                    return "A secure channel (TLS) could not be established with the KPR cloud.";
                case WebExceptionStatus.TrustFailure:
                    return "The KPR cloud certificate could not be trusted.";
                case WebExceptionStatus.PipelineFailure:
                case WebExceptionStatus.RequestCanceled:
                case WebExceptionStatus.ProtocolError:
                case WebExceptionStatus.ConnectionClosed:
                default:
                    return $"The request to the KPR cloud failed ({status}).";
            }
        }
    }
}
