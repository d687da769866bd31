/*
 * Manages subdomains over the Subdomain route with a token-authenticated client: listing, adding,
 * updating and deleting, and checking whether a name is free by probing for it. Names are appended
 * to the path as given.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class SubdomainClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public SubdomainClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        public Subdomain[] GetSubdomains()
        {
            return Get<Subdomain[]>("Subdomain");
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        /// <summary>
        /// Availability is inferred from the lookup: a successful answer means taken, a 404 means
        /// free, and any other failure, including a 401 that persists after renewal, propagates to
        /// the caller.
        /// </summary>
        public bool SubdomainNameAvailable(string domainName)
        {
            try
            {
                // The returned subdomain is not inspected; Get logs the 404 at error level even
                // when the name turns out to be free.
                Get<Subdomain>("Subdomain/" + domainName);
                return false;
            }
            catch(NotFoundException)
            {
                return true;
            }
        }

        public void AddSubdomain(Subdomain subdomain)
        {
            Post<Subdomain>("Subdomain", subdomain);
        }

        public void DeleteSubdomain(string domainName)
        {
            // Deletes by name, so the caller passes the domain name rather than a Subdomain
            // object.
            Delete("Subdomain/" + domainName);
        }

        public void UpdateSubdomain(Subdomain subdomain)
        {
            // The PUT goes to the collection route; the subdomain to update is identified by the
            // body.
            Put<Subdomain>("Subdomain", subdomain);
        }
    }
}
