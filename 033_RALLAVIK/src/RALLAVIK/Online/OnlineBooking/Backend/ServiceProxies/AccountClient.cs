/*
 * Fetches an account from the web API without a security token, identifying it by a certificate.
 * The private certificate is reduced to its public form, sent in a POST, and the response is
 * deserialized into the Account that is returned.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class AccountClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public AccountClient(Uri pServiceUri) : base(pServiceUri) { }

        public Account GetAccount(PrivateCertificate certificate)
        {
            // The request body is the PublicCertificate built from the private one, not the
            // private certificate itself.
            var publicCertificate = PublicCertificate.CreateFromPrivateCertificate(certificate);
            return Post<PublicCertificate, Account>("account/account-by-certificate", publicCertificate);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
