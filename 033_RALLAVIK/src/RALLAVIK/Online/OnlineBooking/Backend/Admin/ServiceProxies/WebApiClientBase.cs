/*
 * Provides the shared HTTP plumbing for the admin service proxies: each subclass hands it a base
 * URI and optionally a shared access signature token, then calls Get, Post, Put or Delete with a
 * relative path. Each call blocks on the async HttpClient result, sends and reads JSON, and turns
 * a non-success status into an exception through ReadStatusCode. A 401 leads to one RenewToken
 * call that swaps the Authorization header on the shared Client, then a single retry of the same
 * request. AggregateExceptions from the blocking waits are unwrapped to their innermost cause
 * before being rethrown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public abstract class WebApiClientBase : IDisposable
    {
        /// <summary>
        /// Shared by all calls on an instance; its default headers carry the Accept type, the
        /// decentralized-authentication flag and, once set, the Authorization token, so RenewToken
        /// changes the header every later request uses. Null after Dispose.
        /// </summary>
        protected HttpClient Client;

        /// <summary>
        /// Each subclass returns its own static logger, so errors logged here are recorded under
        /// the concrete client's type.
        /// </summary>
        protected abstract ILog Logger { get; }

        protected WebApiClientBase(Uri pServiceUri)
        {
            // ServicePointManager is process-wide, so this callback takes part in certificate
            // checks for every HTTPS connection the process opens, and each new client instance
            // adds it once more.
            ServicePointManager.ServerCertificateValidationCallback += ValidateRemoteCertificate;
            // Relative paths are resolved against BaseAddress by standard URI rules: with a base
            // ending in /api/ the path Subdomain resolves to /api/Subdomain, but a base ending in
            // /api without the slash resolves it to /Subdomain.
            Client = new HttpClient { BaseAddress = pServiceUri };
            Client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
            // Sent on every request of this client, the renewal call included.
            Client.DefaultRequestHeaders.Add("UseDecentralizedAuthentication", "true");
        }

        protected WebApiClientBase(Uri pServiceUri, string securityToken)
            : this(pServiceUri)
        {
            // Only this constructor installs an Authorization header at construction time.
            SetupAuthorizationToken(securityToken);
        }

        /// <summary>
        /// Posts pApplication as JSON and deserializes the success body as TOut. The inner catch
        /// sees only the UnauthorizedAccessException that ReadStatusCode makes for a 401; it renews
        /// the token and repeats the post once. A second 401 is thrown from inside that catch
        /// block, so it reaches the outer general handler, which logs and rethrows it.
        /// NotFoundException and CoreException pass through unlogged.
        /// </summary>
        protected TOut Post<T, TOut>(string path, T pApplication)
        {
            try
            {
                try
                {
                    // Blocking on .Result wraps any transport or deserialization failure in an
                    // AggregateException, which the outer handler unwraps.
                    var response = Client.PostAsJsonAsync(path, pApplication).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
                    throw ReadStatusCode(response);
                }
                catch (UnauthorizedAccessException)
                {
                    RenewToken();
                    var response = Client.PostAsJsonAsync(path, pApplication).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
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
                // Throws the innermost cause rather than the wrapper, so callers see the
                // underlying exception type.
                throw RetrieveInnerException(ae);
            }
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// Same flow as the overload above, with the pairs appended as a query string joined as
        /// given: pairs ("a","1") and ("b","2") on path "x" give "x?a=1&amp;b=2", and an empty
        /// sequence gives "x?".
        /// </summary>
        protected TOut Post<T, TOut>(string path, T pApplication, IEnumerable<Tuple<string, string>> additionalParams)
        {
            try
            {
                try
                {
                    var query = string.Join("&", additionalParams.Select(t => t.Item1 + "=" + t.Item2));
                    var requestUrl = path + "?" + query;
                    var response = Client.PostAsJsonAsync(requestUrl, pApplication).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
                    throw ReadStatusCode(response);
                }
                catch (UnauthorizedAccessException)
                {
                    RenewToken();
                    // The query is rebuilt for the retry, so additionalParams is enumerated a
                    // second time and a lazily produced sequence runs again.
                    var query = string.Join("&", additionalParams.Select(t => t.Item1 + "=" + t.Item2));
                    var requestUrl = path + "?" + query;
                    var response = Client.PostAsJsonAsync(requestUrl, pApplication).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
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
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// Builds, without throwing, the exception a helper should raise for a failed response, so
        /// each can write throw ReadStatusCode(response). The body is read for every status, though
        /// only the default branch uses it. A 401 maps to UnauthorizedAccessException, which is
        /// what triggers the renew-and-retry catch; a 404 maps to NotFoundException; anything else,
        /// such as a 500 with body "boom", is logged as a warning and becomes
        /// CoreException("boom").
        /// </summary>
        private Exception ReadStatusCode(HttpResponseMessage response)
        {
            var responseContent = response.Content.ReadAsStringAsync().Result;
            var statusCode = response.StatusCode;
            switch (statusCode)
            {
                case HttpStatusCode.Unauthorized:
                    return new UnauthorizedAccessException(response.ReasonPhrase);
                case HttpStatusCode.NotFound:
                    return new NotFoundException(response.ReasonPhrase);
                default:
                    Logger.Warn(response.ReasonPhrase + ":" + responseContent);
                    return new CoreException(responseContent);
            }
        }

        /// <summary>
        /// Void variant: only the status is checked and any response body is ignored; retry and
        /// exception handling match Post&lt;T, TOut&gt;.
        /// </summary>
        protected void Post<T>(string path, T pApplication)
        {
            try
            {
                try
                {
                    var response = Client.PostAsJsonAsync(path, pApplication).Result;
                    if (!response.IsSuccessStatusCode)
                    {
                        throw ReadStatusCode(response);
                    }
                }
                catch (UnauthorizedAccessException)
                {
                    RenewToken();
                    var response = Client.PostAsJsonAsync(path, pApplication).Result;
                    if (!response.IsSuccessStatusCode)
                    {
                        throw ReadStatusCode(response);
                    }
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
        /// Unlike the write helpers, this logs NotFoundException and CoreException at error level
        /// before rethrowing, so a 404 used as a normal answer, as in
        /// SubdomainClient.SubdomainNameAvailable, still writes an error entry.
        /// </summary>
        protected TOut Get<TOut>(string path)
        {
            try
            {
                try
                {
                    var response = Client.GetAsync(path).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
                    throw ReadStatusCode(response);
                }
                catch (UnauthorizedAccessException)
                {
                    RenewToken();
                    var response = Client.GetAsync(path).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
                    throw ReadStatusCode(response);
                }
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
        /// Sends parameter as JSON with PUT and deserializes the success body as TOut, with the
        /// same single renew-and-retry on 401 and the same exception mapping as Post.
        /// </summary>
        protected TOut Put<TIn, TOut>(string path, TIn parameter)
        {
            try
            {
                try
                {
                    var response = Client.PutAsJsonAsync(path, parameter).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
                    throw ReadStatusCode(response);
                }
                catch (UnauthorizedAccessException)
                {
                    RenewToken();
                    var response = Client.PutAsJsonAsync(path, parameter).Result;
                    if (response.IsSuccessStatusCode)
                    {
                        return response.Content.ReadAsAsync<TOut>().Result;
                    }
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
            catch (Exception ex)
            {
                Logger.Error(ex.Message, ex);
                throw;
            }
        }

        /// <summary>
        /// Void PUT: only the status code decides success, and any response body is ignored.
        /// </summary>
        protected void Put<TIn>(string path, TIn parameter)
        {
            try
            {
                try
                {
                    var response = Client.PutAsJsonAsync(path, parameter).Result;
                    if (!response.IsSuccessStatusCode)
                    {
                        throw ReadStatusCode(response);
                    }
                }
                catch (UnauthorizedAccessException)
                {
                    RenewToken();
                    var response = Client.PutAsJsonAsync(path, parameter).Result;
                    if (!response.IsSuccessStatusCode)
                    {
                        throw ReadStatusCode(response);
                    }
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
        /// Issues DELETE on the path with no body; a 404 reaches the caller as NotFoundException
        /// without being logged.
        /// </summary>
        protected void Delete(string path)
        {
            try
            {
                try
                {
                    var response = Client.DeleteAsync(path).Result;
                    if (!response.IsSuccessStatusCode)
                    {
                        throw ReadStatusCode(response);
                    }
                }
                catch (UnauthorizedAccessException)
                {
                    RenewToken();
                    var response = Client.DeleteAsync(path).Result;
                    if (!response.IsSuccessStatusCode)
                    {
                        throw ReadStatusCode(response);
                    }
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
        /// Accepts a server certificate only when the platform reported no availability, name or
        /// chain errors.
        /// </summary>
        protected static bool ValidateRemoteCertificate(object sender, X509Certificate cert, X509Chain chain, SslPolicyErrors policyErrors)
        {
            return policyErrors == SslPolicyErrors.None;
        }

        /// <summary>
        /// Takes only the first inner exception and follows its InnerException chain to the end: an
        /// AggregateException holding A, whose InnerException is B, returns B, which is logged
        /// here. With no inner exceptions the aggregate itself is returned unlogged.
        /// </summary>
        private Exception RetrieveInnerException(AggregateException ae)
        {
            Exception rootException = ae;
            if (ae.InnerExceptions.Any())
            {
                var innerException = ae.InnerExceptions.First();
                while (innerException.InnerException != null)
                {
                    innerException = innerException.InnerException;
                }
                Logger.Error(innerException.Message, innerException);
                rootException = innerException;
            }
            return rootException;
        }

        /// <summary>
        /// The token is passed through RemoveFirst with the scheme text and then set as the
        /// SharedAccessSignature Authorization header, replacing any header set earlier on this
        /// Client.
        /// </summary>
        private void SetupAuthorizationToken(string securityToken)
        {
            var token = securityToken.RemoveFirst("SharedAccessSignature ");
            Client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("SharedAccessSignature", token);
        }

        /// <summary>
        /// This renews with a direct request, which sends the current, rejected token. If that call
        /// itself returns 401, it fails without renewing again. A null token from the service would
        /// make SetupAuthorizationToken throw.
        /// </summary>
        private void RenewToken()
        {
            // A 404 or other failure here becomes NotFoundException or CoreException and reaches
            // the caller of the original request, which is then not retried.
            var response = Client.GetAsync("authentication/backend/token/renew").Result;
            if (!response.IsSuccessStatusCode)
            {
                throw ReadStatusCode(response);
            }
            // The success body is read as a JSON string holding the new token, which replaces the
            // Authorization header for the retry and all later requests.
            var securityToken = response.Content.ReadAsAsync<string>().Result;
            SetupAuthorizationToken(securityToken);
        }

        /// <summary>
        /// Disposes the HttpClient once; a second call finds Client null and does nothing, while
        /// any request helper used afterwards fails on the null Client.
        /// </summary>
        public void Dispose()
        {
            if (Client != null)
            {
                Client.Dispose();
            }
            Client = null;
        }
    }
}
