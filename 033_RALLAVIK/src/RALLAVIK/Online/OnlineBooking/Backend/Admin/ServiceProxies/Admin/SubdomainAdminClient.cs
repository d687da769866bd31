/*
 * Fetches the subdomain array from the subdomainadmin route using a password query parameter, with
 * requests and error mapping handled by WebApiClientBase.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies.Admin
{
    public sealed class SubdomainAdminClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// No token constructor exists here, so requests start without an Authorization header.
        /// </summary>
        public SubdomainAdminClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public Subdomain[] Get(string password)
        {
            // The password is escaped into the query, so characters such as '&' stay part of it.
            return Get<Subdomain[]>(string.Format("subdomainadmin?id={0}", Uri.EscapeDataString(password ?? string.Empty)));
        }
    }
}
