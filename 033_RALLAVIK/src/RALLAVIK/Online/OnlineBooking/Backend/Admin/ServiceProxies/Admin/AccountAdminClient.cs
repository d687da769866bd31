/*
 * Reads and changes accounts through the accountadmin route, with a password carried URL-encoded
 * in the id query parameter. Get returns the account array; the three write methods build the same
 * query, adding the user and host names, and PUT the whole Account, so what changes is decided
 * only by the account object they send.
 */
using System;
using System.Net;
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
    public sealed class AccountAdminClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public AccountAdminClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public Account[] Get(string password)
        {
            // WebUtility.UrlEncode turns spaces into '+' and escapes '&' and '=', so the password
            // stays one parameter value.
            return Get<Account[]>(string.Format("accountadmin?id={0}", WebUtility.UrlEncode(password)));
        }

        public void DeactivateAccount(Account account, string password, string userName, string machineName)
        {
            // The user name and host name are appended URL-encoded and identify who made the change.
            var path = "accountadmin?id=" + WebUtility.UrlEncode(password) + "&hostname=" + WebUtility.UrlEncode(machineName) + "&userName=" + WebUtility.UrlEncode(userName);
            // The void Put checks only the status code; any response body is ignored and a failure
            // surfaces as the exception the base maps it to.
            Put<Account>(path, account);
        }

        /// <summary>
        /// Builds the same path and sends the same PUT as DeactivateAccount; only callers inside
        /// the assembly can reach it.
        /// </summary>
        internal void ActivateApiKey(Account account, string password, string userName, string machineName)
        {
            var path = "accountadmin?id=" + WebUtility.UrlEncode(password) + "&hostname=" + WebUtility.UrlEncode(machineName) + "&userName=" + WebUtility.UrlEncode(userName);
            Put<Account>(path, account);
        }

        /// <summary>
        /// Identical request to ActivateApiKey; whether the key ends up on or off depends on the
        /// Account state the caller sends.
        /// </summary>
        internal void DeactivateApiKey(Account account, string password, string userName, string machineName)
        {
            var path = "accountadmin?id=" + WebUtility.UrlEncode(password) + "&hostname=" + WebUtility.UrlEncode(machineName) + "&userName=" + WebUtility.UrlEncode(userName);
            Put<Account>(path, account);
        }
    }
}
