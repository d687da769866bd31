/*
 * Performs create, read, update and delete on Opus databases through the OpusDatabase route with a
 * token-authenticated client; single databases are addressed by appending the Guid to the path,
 * and updates are sent as a diff whose result the service returns.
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
    public sealed class OpusDatabaseClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public OpusDatabaseClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        public OpusDatabase[] GetAllDatabases()
        {
            return Get<OpusDatabase[]>("OpusDatabase");
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public OpusDatabase GetDatabase(Guid opusDatabaseID)
        {
            // The path is OpusDatabase/ followed by the Guid in hyphenated form; an unknown ID
            // surfaces as NotFoundException, logged by Get.
            return Get<OpusDatabase>("OpusDatabase/" + opusDatabaseID);
        }

        public void AddDatabase(OpusDatabase opusDatabase)
        {
            // The void Post discards any response body, so nothing the service assigns is read
            // back here.
            Post<OpusDatabase>("OpusDatabase", opusDatabase);
        }

        public void DeleteDatabase(Guid opusDatabaseID)
        {
            Delete("OpusDatabase/" + opusDatabaseID);
        }

        public OpusDatabase UpdateDatabase(OpusDatabaseDiff opusDatabaseDiff)
        {
            // Returns the database as the service reports it after applying the diff.
            return Put<OpusDatabaseDiff, OpusDatabase>("OpusDatabase", opusDatabaseDiff);
        }
    }
}
