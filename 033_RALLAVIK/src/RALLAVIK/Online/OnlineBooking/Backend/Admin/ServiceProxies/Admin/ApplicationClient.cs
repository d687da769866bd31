/*
 * Talks to the account activation and creation routes without an authorization token:
 * ActivateAccount posts an activation, Ping reads a bool from the same route, and CreateAccount
 * PUTs a new account with password, host and user name in the query.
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
    public sealed class ApplicationClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public ApplicationClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        public void ActivateAccount(AccountActivation accountActivation)
        {
            Post<AccountActivation>("AccountActivation", accountActivation);
        }

        public bool Ping()
        {
            // Uses GET on the route ActivateAccount posts to; a non-success status throws instead
            // of returning false.
            return Get<bool>("AccountActivation");
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public void CreateAccount(Account account, string password, string userName, string machineName)
        {
            // Uri.EscapeDataString throws on null, so each null argument is replaced by an empty
            // string, giving id=&hostname=&userName= when all three are null.
            var path = "CreateAccount?id=" + Uri.EscapeDataString(password ?? string.Empty)
                + "&hostname=" + Uri.EscapeDataString(machineName ?? string.Empty)
                + "&userName=" + Uri.EscapeDataString(userName ?? string.Empty);
            Put<Account>(path, account);
        }

    }
}
