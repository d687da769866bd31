/*
 * Reports the service state of a set of databases to the authenticated web API. Ping, online and
 * offline each POST the same kind of body to their own servicestate route. The subdomain header
 * set in the constructor goes with every request from this instance.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class HeartbeatClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public HeartbeatClient(Uri baseServiceUri, string securityToken, string subdomainName) : 
            base(baseServiceUri, securityToken)
        {
            Client.DefaultRequestHeaders.Add("subdomain", subdomainName);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public void PingHeartbeat(IEnumerable<Guid> databases)
        {
            // The anonymous object wraps the ids in a single member named databases, so the body
            // is an object rather than a bare array.
            Post("servicestate/ping", new { databases });
        }

        public void GoOnline(IEnumerable<Guid> databases)
        {
            Post("servicestate/online", new { databases });
        }

        public void GoOffline(IEnumerable<Guid> databases)
        {
            Post("servicestate/offline", new { databases });
        }
    }
}
