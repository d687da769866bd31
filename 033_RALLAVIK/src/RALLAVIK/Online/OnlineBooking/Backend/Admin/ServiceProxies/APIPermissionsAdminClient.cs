/*
 * Sends and reads the API permissions of one account through the apipermissionsadmin route:
 * UpdatePermissions wraps the permission list with the account ID, user name and host name in one
 * DTO and posts it, and GetPermissions reads the list back for an account ID.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Reflection;
using Newtonsoft.Json;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class APIPermissionsAdminClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public APIPermissionsAdminClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        public void UpdatePermissions(Guid accountID, ICollection<APIPermission> apiPermissions, string userName, string machineName)
        {
            // String.Join uses each permission's ToString, so the log line shows whatever that
            // yields; an empty collection logs just the prefix.
            _Logger.Info("UpdatePermissions: " + String.Join(", ", apiPermissions));
            var apipermissionsdto = new APIPermissionsDTO
            {
                AccountID = accountID,
                ApiPermissions = apiPermissions,
                Username = userName,
                Hostname = machineName
            };
            var json = JsonConvert.SerializeObject(apipermissionsdto);
            // The DTO object, not serialized text, goes to the base Post, which does its own JSON
            // serialization and the renew-and-retry on 401.
            Post("apipermissionsadmin", apipermissionsdto);
        }

        public ICollection<APIPermission> GetPermissions(Guid accountID)
        {
            // The Guid is formatted into the query in its default hyphenated form; a 404 reaches
            // the caller as NotFoundException.
            return Get<ICollection<APIPermission>>(string.Format("apipermissionsadmin?accountId={0}", accountID));
        }
    }
}
