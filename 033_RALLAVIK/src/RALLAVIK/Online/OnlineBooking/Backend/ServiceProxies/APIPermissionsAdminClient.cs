/*
 * Client for the backend endpoint that reads and updates the API permissions of an account. It
 * builds on WebApiClientBase, and both calls pass the admin password in the query string.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class APIPermissionsAdminClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);

        protected override ILog Logger => _Logger;
        public APIPermissionsAdminClient(Uri pServiceUri) : base(pServiceUri)
        {
        }

        public void UpdatePermissions(Guid accountID, ICollection<APIPermission> apiPermissions, string password, string userName, string machineName)
        {
            _Logger.Info(string.Join(", ", apiPermissions), "UpdatePermissions");

            var data = new Model.DTO.APIPermissionsDTO
            {
                AccountID = accountID,
                ApiPermissions = apiPermissions,
                Username = userName,
                Hostname = machineName
            };


            // The password goes in as the "id" query parameter, escaped so that characters such as
            // '&' cannot split the query; for example "a&b" is sent as "a%26b". The other data
            // travel in the posted DTO.
            Post("apipermissionsadmin?id=" + Uri.EscapeDataString(password), data);
        }

        public ICollection<APIPermission> GetPermissions(Guid accountID, string password)
        {
            // The account Guid is written in its default hyphenated form as the accountId
            // parameter, and the response is read as a collection of permissions.
            return Get<ICollection<APIPermission>>($"apipermissionsadmin?id={Uri.EscapeDataString(password)}&accountId={accountID}");
        }
    }
}
