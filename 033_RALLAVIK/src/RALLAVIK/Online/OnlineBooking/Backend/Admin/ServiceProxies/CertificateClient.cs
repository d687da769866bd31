/*
 * Lists, adds and deletes public certificates on a web API, using GET, POST and DELETE on the same
 * Certificate route; a delete addresses one certificate by its thumbprint.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.Proxies;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class CertificateClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public CertificateClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        public IEnumerable<PublicCertificate> GetCertificates()
        {
            return Get<IEnumerable<PublicCertificate>>("Certificate");
        }

        public void AddCertificate(PublicCertificate certificate)
        {
            Post("Certificate", certificate);
        }

        public void DeleteCertificate(string thumbprint)
        {
            // The thumbprint is appended unchanged, so a thumbprint of AB12 targets
            // Certificate/AB12.
            this.Delete("Certificate/" + thumbprint);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
