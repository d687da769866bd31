/*
 * Fetches subdomain records with a GET to subdomainadmin, sending the escaped password as the id
 * query value; a null password goes as an empty value, and failures surface through the base
 * class's exceptions.
 */
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class SubdomainAdminClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);


        public SubdomainAdminClient(Uri pServiceUri) : base(pServiceUri)
        {
        }

        protected override ILog Logger
        {
            get
            {
                return _Logger;
            }
        }

        public Subdomain[] Get(string password)
        {
            return Get<Subdomain[]>($"subdomainadmin?id={Uri.EscapeDataString(password ?? string.Empty)}");
        }
    }
}
