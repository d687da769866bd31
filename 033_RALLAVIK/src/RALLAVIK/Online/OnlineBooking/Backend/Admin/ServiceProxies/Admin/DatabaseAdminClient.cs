/*
 * Fetches Opus database information from the databaseadmin route using a password query parameter,
 * relying on WebApiClientBase for the request and error mapping.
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
    public sealed class DatabaseAdminClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Only the URI-only base constructor is used, so no Authorization header is sent unless a
        /// 401 leads RenewToken to set one.
        /// </summary>
        public DatabaseAdminClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public OpusDatabaseInformation[] Get(string password)
        {
            // The password travels escaped as the "id" query parameter, and so appears in request
            // URLs.
            return Get<OpusDatabaseInformation[]>(string.Format("databaseadmin?id={0}", Uri.EscapeDataString(password ?? string.Empty)));
        }
    }
}
