/*
 * Fetches an Account from a web API through the WebApiClientBase helpers, either with a plain GET
 * on the Account route or by posting a certificate to the account-by-certificate route. The
 * certificate path first builds a PublicCertificate from the given private certificate and sends
 * that.
 */
using System;
using System.Reflection;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.Proxies;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class AccountClient : WebApiClientBase
    {
        /// <summary>
        /// One static logger per class, taken from the declaring type and given to the base class
        /// through the Logger override.
        /// </summary>
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public AccountClient(Uri pServiceUri) : base(pServiceUri)
        {
        }

        public AccountClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        public Account GetAccount()
        {
            return Get<Account>("Account");
            
        }

        public Account GetAccount(PrivateCertificate certificate)
        {
            // Only the PublicCertificate built here goes into the POST body; the private
            // certificate object is not posted.
            PublicCertificate sendCertificate = PublicCertificate.CreateFromPrivateCertificate(certificate);

            return Post<PublicCertificate, Account>("account/account-by-certificate", sendCertificate);
            
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
