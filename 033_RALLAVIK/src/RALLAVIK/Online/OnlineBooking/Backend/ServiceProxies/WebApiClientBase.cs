/*
 * Wraps one HttpClient for the JSON web API calls made by the admin client subclasses, each of
 * which supplies its own logger. Each verb helper sends synchronously by blocking on .Result,
 * reads a typed body on success, and otherwise turns the response into an exception through
 * ReadStatusCode. Blocking wraps failures in AggregateException, which the helpers unwrap with
 * RetrieveInnerException; NotFoundException and CoreException pass through the catch blocks
 * unchanged, and other exceptions are logged and rethrown. After Dispose, Client is null.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Formatting;
using System.Net.Http.Headers;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public abstract class WebApiClientBase : IDisposable
    {
        /// <summary>
        /// Created in the constructor with the service URI as base address, so the relative paths
        /// built by subclasses resolve against it; set to null by Dispose.
        /// </summary>
        protected HttpClient Client;
        /// <summary>
        /// Version of this class's assembly, computed once per process and sent in the
        /// client-version header of every request.
        /// </summary>
        protected static string ClientVersion { get; } = typeof(WebApiClientBase).Assembly.GetName().Version.ToString();

        private static readonly MediaTypeWithQualityHeaderValue JsonMediaTypeWithQualityHeaderValue = new MediaTypeWithQualityHeaderValue("application/json");
        /// <summary>
        /// Each subclass supplies its own logger, so entries written by these shared helpers are
        /// attributed to that subclass.
        /// </summary>
        protected abstract ILog Logger { get; }

        protected WebApiClientBase(Uri pServiceUri)
        {
             ServicePointManager.ServerCertificateValidationCallback += ValidateRemoteCertificate;

            // Default headers apply to every request from this client: Accept asks for JSON, and
            // client-version carries ClientVersion.
            Client = new HttpClient { BaseAddress = pServiceUri };
            Client.DefaultRequestHeaders.Accept.Add(JsonMediaTypeWithQualityHeaderValue);
            Client.DefaultRequestHeaders.Add("client-version", ClientVersion);
        }

        /// <summary>
        /// Posts pApplication as JSON and deserializes a success body as TOut; a failure status
        /// becomes the exception from ReadStatusCode, thrown inside the try so it passes through
        /// the same catch chain.
        /// </summary>
        protected virtual TOut Post<T, TOut>(string path, T pApplication)
        {
            try
            {
                var postResult = Client.PostAsJsonAsync(path, pApplication).Result;

                if (postResult.IsSuccessStatusCode)
                {
                    return postResult.Content.ReadAsAsync<TOut>().Result;
                }
                else
                {
                    throw ReadStatusCode(postResult);
                }
            }
            catch (NotFoundException)
            {
                // NotFoundException and CoreException come from ReadStatusCode, which has already
                // logged them, so they are rethrown as they are.
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                // Blocking on .Result wraps transport and deserialization failures in
                // AggregateException; the deepest inner exception is thrown in its place.
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                // Everything else, including the UnauthorizedAccessException from ReadStatusCode,
                // is logged here and rethrown.
                Logger.Error(ex.Message, ex);
                throw;
            }

        }

        /// <summary>
        /// Same as the two-argument Post but appends additionalParams as a query string. Example:
        /// path "items" with ("a","x y") and ("b",null) posts to "items?a=x%20y&amp;b=". Only
        /// values get the empty fallback, so names must not be null. An empty sequence still
        /// appends a bare "?", and a null sequence throws ArgumentNullException inside the try,
        /// which the last catch logs.
        /// </summary>
        protected virtual TOut Post<T, TOut>(string path, T pApplication, IEnumerable<Tuple<String, String>> additionalParams)
        {
            try
            {
                var extraVariables = string.Join("&", additionalParams.Select((t, result) => Uri.EscapeDataString(t.Item1) + "=" + Uri.EscapeDataString(t.Item2 ?? string.Empty)));
                var finalPath = path + "?" + extraVariables;
                var postResult = Client.PostAsJsonAsync(finalPath, pApplication).Result;

                if (postResult.IsSuccessStatusCode)
                {
                    return postResult.Content.ReadAsAsync<TOut>().Result;
                }
                else
                {
                    throw ReadStatusCode(postResult);
                }
            }
            catch (NotFoundException)
            {
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }

        }

        /// <summary>
        /// Maps a failed response to an exception without throwing it; callers throw the result.
        /// The body is read synchronously and logged with the reason phrase. Example: a 404 with
        /// reason "Not Found" and body "no account" yields NotFoundException("Not Found: no
        /// account").
        /// </summary>
        private Exception ReadStatusCode(HttpResponseMessage response)
        {
            string content = response.Content.ReadAsStringAsync().Result;
            switch (response.StatusCode)
            {
                case HttpStatusCode.NotFound:
                    Logger.Error(response.ReasonPhrase + ":" + content);
                    return new NotFoundException(response.ReasonPhrase + ": " + content);
                case HttpStatusCode.Unauthorized:
                    Logger.Error(response.ReasonPhrase + ":" + content);
                    // The body is logged but left out of the exception, whose message is only the
                    // reason phrase.
                    return new UnauthorizedAccessException(response.ReasonPhrase);
                default:
                    Logger.Warn(response.ReasonPhrase + ":" + content);
                    // Any other failure status, such as 400 or 500, is logged as a warning and
                    // reported as a CoreException carrying only the body text.
                    return new CoreException(content);
            }
        }

        /// <summary>
        /// Posts without reading a response body; a success status code is the only result.
        /// </summary>
        protected virtual void Post<T>(string path, T pApplication)
        {
            try
            {
                var postResult = Client.PostAsJsonAsync(path, pApplication).Result;
                if (!postResult.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(postResult);
                }
            }
            catch (NotFoundException)
            {
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// Sends a GET to the relative path and deserializes the body as TOut. Unlike the other
        /// helpers, it logs NotFoundException and CoreException again, adding a second entry to the
        /// one ReadStatusCode wrote.
        /// </summary>
        protected virtual TOut Get<TOut>(string path)
        {
            try
            {
                var getResult = Client.GetAsync(path).Result;
                if (getResult.IsSuccessStatusCode)
                {
                    return getResult.Content.ReadAsAsync<TOut>().Result;
                }

                throw ReadStatusCode(getResult);
            }
            catch (NotFoundException ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
            catch (CoreException ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// PUT counterpart of the typed Post: sends parameter as JSON and returns the success body
        /// as TOut.
        /// </summary>
        protected virtual TOut Put<TIn, TOut>(string path, TIn parameter)
        {
            try
            {
                var getResult = Client.PutAsJsonAsync(path, parameter).Result;
                if (getResult.IsSuccessStatusCode)
                {
                    return getResult.Content.ReadAsAsync<TOut>().Result;
                }

                throw ReadStatusCode(getResult);
            }
            catch (NotFoundException)
            {
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// PUT without reading a response body; AccountAdminClient's account calls go through this
        /// overload.
        /// </summary>
        protected virtual void Put<TIn>(string path, TIn parameter)
        {
            try
            {
                var getResult = Client.PutAsJsonAsync(path, parameter).Result;
                if (!getResult.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(getResult);
                }
            }
            catch (NotFoundException)
            {
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// Sends a PATCH carrying only the path through the PatchAsync extension; the status check
        /// and catch chain match the other helpers.
        /// </summary>
        protected virtual void PatchNoResult(string path)
        {
            try
            {
                var patchResult = Client.PatchAsync(path).Result;
                if (!patchResult.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(patchResult);
                }
            }
            catch (NotFoundException)
            {
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// The status check runs after PatchJsonInternal returns, outside any try, so the exception
        /// from ReadStatusCode reaches the caller directly rather than through the catch chain.
        /// </summary>
        protected virtual void PatchNoResult<TIn>(string path, TIn parameter)
        {
            var patchResult = PatchJsonInternal(path, parameter);
            if (!patchResult.IsSuccessStatusCode)
            {
                throw ReadStatusCode(patchResult);
            }
        }

        /// <summary>
        /// Same split as PatchNoResult&lt;TIn&gt;: sends through PatchJsonInternal, then
        /// deserializes a success body as TOut or throws the mapped exception.
        /// </summary>
        protected virtual TOut Patch<TIn, TOut>(string path, TIn parameter)
        {
            var patchResult = PatchJsonInternal(path, parameter);
            if (patchResult.IsSuccessStatusCode)
            {
                return patchResult.Content.ReadAsAsync<TOut>().Result;
            }

            throw ReadStatusCode(patchResult);
        }

        /// <summary>
        /// Only the send is wrapped; the raw response is returned whatever its status, leaving the
        /// status check to the caller.
        /// </summary>
        private HttpResponseMessage PatchJsonInternal<TIn>(string path, TIn parameter)
        {
            try
            {
                var patchResult = Client.PatchJsonAsync(path, parameter).Result;
                return patchResult;
            }
            catch (NotFoundException)
            {
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// Sends a DELETE and treats any success status as done; no body is read.
        /// </summary>
        protected virtual void Delete(string path)
        {
            try
            {
                var deleteResult = Client.DeleteAsync(path).Result;
                if (!deleteResult.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(deleteResult);
                }
            }
            catch (NotFoundException)
            {
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// Accepts a server certificate only when SslPolicyErrors is None, so a name mismatch, a
        /// missing certificate or a chain error fails the TLS handshake and the request throws.
        /// </summary>
        protected static bool ValidateRemoteCertificate(
    object sender,
    X509Certificate cert,
    X509Chain chain,
    SslPolicyErrors policyErrors)
        {
            return policyErrors == SslPolicyErrors.None;
        }

        /// <summary>
        /// Follows the first inner exception down its InnerException chain to the deepest one, logs
        /// it and returns it; other inner exceptions are dropped. Example:
        /// Aggregate(HttpRequestException(WebException)) returns the WebException. With no inner
        /// exceptions, ae itself is returned and nothing is logged.
        /// </summary>
        private Exception RetrieveInnerException(AggregateException ae)
        {
            Exception exceptionToThrow = ae;
            if (ae.InnerExceptions.Any())
            {
                Exception innerException = ae.InnerExceptions.First();

                while (innerException.InnerException != null)
                {
                    innerException = innerException.InnerException;
                }

                Logger.Error(innerException.Message, innerException);
                exceptionToThrow = innerException;
            }
            return exceptionToThrow;
        }

        /// <summary>
        /// A second call finds Client null and does nothing. A helper called after Dispose fails
        /// with NullReferenceException, which its last catch logs.
        /// </summary>
        public void Dispose()
        {
            Client?.Dispose();
            Client = null;
        }
    }
}
