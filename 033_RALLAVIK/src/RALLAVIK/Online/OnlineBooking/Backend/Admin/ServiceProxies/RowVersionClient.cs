/*
 * Reads the stored row version bytes of one Opus database from RowVersion/{id} using a
 * token-authenticated client.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure.Exceptions;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class RowVersionClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public RowVersionClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        public byte[] GetOpusDatabaseRowVersion(Guid opusdatabaseID)
        {
            // A 404 for an unknown ID is logged by Get and rethrown as NotFoundException.
            return Get<byte[]>("RowVersion/" + opusdatabaseID);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
