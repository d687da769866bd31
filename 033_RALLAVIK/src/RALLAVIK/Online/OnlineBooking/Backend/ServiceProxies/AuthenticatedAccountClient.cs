/*
 * Reads and updates the account tied to the security token passed to the constructor. Neither call
 * takes an account id, so the token sent by the base client decides which account is used.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class AuthenticatedAccountClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public AuthenticatedAccountClient(Uri pServiceUri, string pSecurityToken) 
            : base(pServiceUri, pSecurityToken) { }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public Account GetAccount()
        {
            return Get<Account>("Account");
        }

        /// <summary>
        /// Sends the whole Account as the PUT body, and no response value is returned to the
        /// caller.
        /// </summary>
        public void UpdateAccount(Account account)
        {
            Put<Account>("account/account-info", account);
        }
    }
}
