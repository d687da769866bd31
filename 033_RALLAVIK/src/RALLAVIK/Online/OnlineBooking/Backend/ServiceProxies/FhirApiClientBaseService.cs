/*
 * Base for FHIR API clients. It holds a single HttpClient bound to the service's base address, and
 * subclasses supply the logger and the token setup. Once set, a bearer token goes out with every
 * later request from that client. The class also unwraps aggregate exceptions from task code into
 * their root cause and logs it.
 */
using System;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public abstract class FhirApiClientBaseService
    {
        protected abstract ILog Logger { get; }

        public abstract Task SetupNewAuthorizationToken();

        protected FhirApiClientBaseService(Uri baseUri)
        {
            // This sets a process-wide setting, so every connection through ServicePointManager in
            // the process is limited to TLS 1.2 after the first instance is created.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
            Client = new HttpClient { BaseAddress = baseUri };
        }

        protected virtual HttpClient Client { get; }

        protected string AuthorizationToken { get; private set; }

        protected void SetupBearerToken(string token)
        {
            // Replaces the default Authorization header, so each later request from this client
            // carries the new token until it is set again.
            Client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", token);
        }

        /// <summary>
        /// Follows the first inner exception down to its deepest cause, logs it and returns it. For
        /// example, an aggregate wrapping an HttpRequestException that wraps a WebException gives
        /// back the WebException. With no inner exceptions the aggregate itself is returned,
        /// unlogged.
        /// </summary>
        protected Exception RetrieveInnerException(AggregateException ae)
        {
            Exception innerException = ae;

            if (ae.InnerExceptions.Any())
            {
                Exception firstException = ae.InnerExceptions.First();
                while (firstException.InnerException != null)
                {
                    firstException = firstException.InnerException;
                }

                Logger.Error(firstException.Message, firstException, $"{nameof(RetrieveInnerException)}");
                innerException = firstException;
            }

            return innerException;
        }

    }
}
