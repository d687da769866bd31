/*
 * Fetches the row version of one database as raw bytes from the authenticated web API, with the
 * database's Guid in the path.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class RowVersionClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public RowVersionClient(Uri pServiceUri, string pSecurityToken)
            : base(pServiceUri, pSecurityToken)
        {
        }

        public byte[] GetRallavikDatabaseRowVersion(Guid opusdatabaseID)
        {
            // The Guid is written in its default hyphenated form, and the returned bytes are
            // passed on with no conversion.
            return Get<byte[]>("RowVersion/" + opusdatabaseID);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
