/*
 * Manages subdomains through the authenticated web API. A not-found response is turned into an
 * ordinary result: an empty list when no subdomains exist, and "available" when a name is not
 * found.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class SubdomainClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public SubdomainClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }

        public Subdomain[] GetSubdomains()
        {
			// NotFoundException becomes an empty array, and every other exception is rethrown
			// unchanged.
			try
			{
				return Get<Subdomain[]>("Subdomain");
			}
			catch (NotFoundException)
			{
				return new Subdomain[0];
			}
			catch (Exception)
			{
				throw;
			}
		}

		protected override ILog Logger
        {
            get
			{
				return _Logger;
			}
		}

        /// <summary>
        /// Availability is inferred from the GET. Any successful read means the name is taken, and
        /// a NotFoundException means it is free. Any other failure propagates to the caller.
        /// </summary>
        public bool SubdomainNameAvailable(string domainName)
        {
            try
            {
                var subdomain = Get<Subdomain>("Subdomain/" + domainName);
                return false;
            }
            catch (NotFoundException )
            {
                return true;
            }
        }

        public void AddSubdomain(Subdomain subdomain)
        {
            Post("Subdomain", subdomain);
        }

        public void DeleteSubdomain(string domainName)
        {
            Delete("Subdomain/" + domainName);
        }

        public void UpdateSubdomain(Subdomain subdomain)
        {
            Put("Subdomain", subdomain);
        }
    }
}
