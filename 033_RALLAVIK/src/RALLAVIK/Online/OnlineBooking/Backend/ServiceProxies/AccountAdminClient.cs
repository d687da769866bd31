/*
 * Calls the maintenance/accounts endpoints to list, update and delete accounts, leaving sending,
 * error mapping and logging to WebApiClientBase. Each request carries the password argument as the
 * escaped id query value, and the changing calls also send hostname and userName; a null in any of
 * these is sent as an empty value.
 */
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class AccountAdminClient : WebApiClientBase
    {
        /// <summary>
        /// Static, so one logger serves all instances; inside a static field initializer
        /// GetCurrentMethod's declaring type is this class, so entries are attributed to
        /// AccountAdminClient.
        /// </summary>
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public AccountAdminClient(Uri pServiceUri)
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

        public Account[] Get(string password)
        {
            return Get<Account[]>($"maintenance/accounts?id={Uri.EscapeDataString(password ?? string.Empty)}");
        }

        internal void UpdateAccount(Account account, string password, string userName, string machineName)
        {
            // Escaping keeps reserved characters out of the query: a machine name "PC 1" is sent
            // as "PC%201", and "&" in a user name cannot start a new parameter.
            var path = $"maintenance/accounts?id={Uri.EscapeDataString(password ?? string.Empty)}" +
                       $"&hostname={Uri.EscapeDataString(machineName ?? string.Empty)}" +
                       $"&userName={Uri.EscapeDataString(userName ?? string.Empty)}";
            // Resolves to the body-less Put, so only the status code is checked and no response is
            // read.
            Put(path, account);
        }

        internal void DeactivateApiKey(Account account, string password, string userName, string machineName)
        {
            var path = $"maintenance/accounts?id={Uri.EscapeDataString(password ?? string.Empty)}" +
                       $"&hostname={Uri.EscapeDataString(machineName ?? string.Empty)}" +
                       $"&userName={Uri.EscapeDataString(userName ?? string.Empty)}";
            Put(path, account);
        }

        internal void DeleteAccount(Guid accountId, string password, string userName, string machineName)
        {
            // The Guid goes into the path in its default hyphenated form, followed by the same
            // three query values as the PUT calls.
            var path = $"maintenance/accounts/{accountId.ToString()}?id={Uri.EscapeDataString(password ?? string.Empty)}" +
                       $"&hostname={Uri.EscapeDataString(machineName ?? string.Empty)}" +
                       $"&userName={Uri.EscapeDataString(userName ?? string.Empty)}";
            Delete(path);
        }
    }
}
