/*
 * Base for synchronous JSON clients of a web API: each protected verb sends through one shared
 * HttpClient, blocks on .Result, and either returns the body deserialized as TOut or throws.
 * Non-success responses go through ReadStatusCode, which maps 401 to UnauthorizedAccessException,
 * 404 to NotFoundException and every other status to CoreException. Failures raised while blocking
 * arrive as AggregateException and are replaced by their innermost exception. Subclasses supply
 * the Logger and may override the virtual verbs, as the authenticated client does to renew tokens
 * on 401.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public abstract class WebApiClientBase : IDisposable
    {
        /// <summary>
        /// One shared instance, added to the Accept header of every client so responses are
        /// requested as JSON.
        /// </summary>
        private static readonly MediaTypeWithQualityHeaderValue JsonMediaTypeWithQualityHeaderValue =
            new MediaTypeWithQualityHeaderValue("application/json");

        /// <summary>
        /// Protected so subclasses can change default headers. Dispose sets it to null, after which
        /// every verb throws.
        /// </summary>
        protected HttpClient Client;

        protected WebApiClientBase(Uri pServiceUri)
        {
            // ServicePointManager's callback is process-wide and static, so each new instance adds
            // this handler once more.
            ServicePointManager.ServerCertificateValidationCallback += ValidateRemoteCertificate;

            Client = new HttpClient { BaseAddress = pServiceUri };
            Client.DefaultRequestHeaders.Accept.Add(JsonMediaTypeWithQualityHeaderValue);
            // Every request sends the version of this assembly in a client-version header.
            Client.DefaultRequestHeaders.Add("client-version", ClientVersion);
        }

        protected virtual TOut Post<T, TOut>(string path, T dto)
        {
            try
            {
                // Blocking on .Result wraps any failure of the send, including timeouts and
                // connection errors, in AggregateException, which the catch below unwraps.
                var response = Client.PostAsJsonAsync(path, dto).Result;
                if (response.IsSuccessStatusCode)
                    return response.Content.ReadAsAsync<TOut>().Result;

                throw ReadStatusCode(response);
            }
            catch (NotFoundException)
            {
                // NotFoundException, CoreException and UnauthorizedAccessException are rethrown
                // untouched so the final catch does not log them a second time. ReadStatusCode has
                // already logged 404s and other statuses, while 401s stay unlogged.
                throw;
            }
            catch (CoreException)
            {
                throw;
            }
            catch (AggregateException ae)
            {
                // Throws the innermost exception found by RetrieveInnerException rather than the
                // AggregateException, so callers see the root cause instead of the wrapper.
                throw RetrieveInnerException(ae);
            }
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                // Anything else, such as an error raised before any Task is created, is logged
                // with the verb name and rethrown with its stack intact.
                Logger.Error(e.Message, e, "Post");
                throw;
            }
        }

        protected virtual TOut Post<T, TOut>(string path, T dto, IEnumerable<(string, string)> additionalParams)
        {
            try
            {
                // Pairs are joined as given: ("a","1") and ("b","2") on path "orders" become
                // "orders?a=1&b=2", and an empty sequence leaves "orders?".
                var queryParams = string.Join("&", additionalParams.Select((t, result) => t.Item1 + "=" + t.Item2));

                var uri = path + "?" + queryParams;

                var response = Client.PostAsJsonAsync(uri, dto).Result;
                if (response.IsSuccessStatusCode)
                    return response.Content.ReadAsAsync<TOut>().Result;

                throw ReadStatusCode(response);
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
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "Post");
                throw;
            }
        }

        private Exception ReadStatusCode(HttpResponseMessage response)
        {
            // Reads the body before choosing so every branch can use it. The exception is
            // returned, not thrown, and each caller throws it.
            string error = response.Content.ReadAsStringAsync().Result;
            switch (response.StatusCode)
            {
                case HttpStatusCode.Unauthorized:
                    // For a 401 the body is not used and nothing is logged.
                    // AuthenticatedWebApiClientBase catches this type to renew its token.
                    return new UnauthorizedAccessException(response.ReasonPhrase);
                case HttpStatusCode.NotFound:
                    Logger.Error(response.ReasonPhrase + ":" + error, "ReadStatusCode");
                    return new NotFoundException(response.ReasonPhrase + ": " + error);
                default:
                    Logger.Warn(response.ReasonPhrase + ":" + error, "ReadStatusCode");
                    // Any other non-2xx status becomes a CoreException whose message is the raw
                    // body alone. For example, a 500 with body "Boom" yields CoreException("Boom")
                    // and the warning "Internal Server Error:Boom".
                    return new CoreException(error);
            }
        }

        protected virtual void Post<T>(string path, T dto)
        {
            try
            {
                var response = Client.PostAsJsonAsync(path, dto).Result;
                if (!response.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(response);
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
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "Post");
                throw;
            }
        }

        protected virtual TOut Get<TOut>(string path)
        {
            try
            {
                var response = Client.GetAsync(path).Result;
                if (response.IsSuccessStatusCode)
                    return response.Content.ReadAsAsync<TOut>().Result;

                throw ReadStatusCode(response);
            }
            catch (NotFoundException e)
            {
                // Unlike the other verbs, Get also logs NotFoundException and CoreException, so a
                // 404 here produces two log entries: one from ReadStatusCode and one here.
                Logger.Error(e.Message, e, "Get");
                throw;
            }
            catch (CoreException e)
            {
                Logger.Error(e.Message, e, "Get");
                throw;
            }
            catch (AggregateException ae)
            {
                throw RetrieveInnerException(ae);
            }
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "Get");
                throw;
            }
        }

        protected virtual TOut Put<TIn, TOut>(string path, TIn parameter)
        {
            try
            {
                var response = Client.PutAsJsonAsync(path, parameter).Result;
                if (response.IsSuccessStatusCode)
                    return response.Content.ReadAsAsync<TOut>().Result;

                throw ReadStatusCode(response);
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
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "Put");
                throw;
            }
        }

        protected virtual void Put<TIn>(string path, TIn parameter)
        {
            try
            {
                var response = Client.PutAsJsonAsync(path, parameter).Result;
                if (!response.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(response);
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
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "Put");
                throw;
            }
        }

        protected virtual void PatchNoResult(string path)
        {
            try
            {
                var response = Client.PatchAsync(path).Result;
                if (!response.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(response);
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
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "PatchNoResult");
                throw;
            }
        }

        protected virtual void PatchNoResult<TIn>(string path, TIn dto)
        {
            // The try/catch lives only in PatchJsonInternal, so ReadStatusCode here and
            // ReadAsAsync in Patch run outside it. A body that fails to deserialize reaches the
            // caller as the AggregateException from .Result, without being unwrapped or logged.
            var response = PatchJsonInternal(path, dto);
            if (!response.IsSuccessStatusCode)
            {
                throw ReadStatusCode(response);
            }
        }

        protected virtual TOut Patch<TIn, TOut>(string path, TIn dto)
        {
            var response = PatchJsonInternal(path, dto);
            if (response.IsSuccessStatusCode)
                return response.Content.ReadAsAsync<TOut>().Result;
            throw ReadStatusCode(response);
        }

        private HttpResponseMessage PatchJsonInternal<TIn>(string path, TIn dto)
        {
            try
            {
                // Returns the response whatever its status, and the two callers decide between
                // success and ReadStatusCode.
                HttpResponseMessage response = Client.PatchJsonAsync(path, dto).Result;
                return response;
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
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "PatchJsonInternal");
                throw;
            }
        }

        protected virtual void Delete(string path)
        {
            try
            {
                var response = Client.DeleteAsync(path).Result;
                if (!response.IsSuccessStatusCode)
                {
                    throw ReadStatusCode(response);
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
            catch (UnauthorizedAccessException)
            {
                throw;
            }
            catch (Exception e)
            {
                Logger.Error(e.Message, e, "Delete");
                throw;
            }
        }

        protected static bool ValidateRemoteCertificate(object sender, X509Certificate cert, X509Chain chain,
            SslPolicyErrors policyErrors)
        {
            // Accepts the certificate only when the default chain and name checks found no error.
            // Sender, cert and chain are not inspected.
            return policyErrors == SslPolicyErrors.None;
        }

        private Exception RetrieveInnerException(AggregateException ae)
        {
            Exception exception = ae;

            // Only the first inner exception is followed, and the loop walks InnerException from
            // it to the deepest one. For example, AggregateException to HttpRequestException to
            // WebException yields the WebException, which is logged and returned. An
            // AggregateException with no inner exceptions is returned as is, unlogged.
            if (ae.InnerExceptions.Any())
            {
                var inner = ae.InnerExceptions.First();
                while (inner.InnerException != null)
                {
                    inner = inner.InnerException;
                }
                Logger.Error(inner.Message, inner, "RetrieveInnerException");

                exception = inner;
            }
            return exception;
        }

        protected abstract ILog Logger { get; }

        /// <summary>
        /// Computed once per process from the assembly that declares WebApiClientBase, not from a
        /// subclass's assembly.
        /// </summary>
        protected static string ClientVersion { get; } = typeof(WebApiClientBase).Assembly.GetName().Version.ToString();

        public void Dispose()
        {
            // The null-conditional call makes a second Dispose a no-op.
            Client?.Dispose();
            Client = null;
        }
    }
}
