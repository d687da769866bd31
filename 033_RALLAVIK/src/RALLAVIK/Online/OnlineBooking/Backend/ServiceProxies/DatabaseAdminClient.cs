/*
 * Fetches database information records with a GET to databaseadmin, sending the escaped password
 * as the id query value; a null password goes as an empty value, and failures come from the base
 * class's error mapping.
 */
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class DatabaseAdminClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public DatabaseAdminClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        protected override ILog Logger
        {
            get
            {
                return _Logger;
            }
        }
        public RallavikDatabaseInformation[] Get(string password)
        {
            return Get<RallavikDatabaseInformation[]>($"databaseadmin?id={Uri.EscapeDataString(password ?? string.Empty)}");
        }
    }
}
