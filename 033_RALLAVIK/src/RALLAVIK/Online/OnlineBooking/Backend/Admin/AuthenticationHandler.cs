/*
 * Holds a set of client certificates and, on request, tries them one by one against the shared
 * backend authentication service until one yields a security token. Certificates are loaded either
 * directly or from configuration entries holding base64 data, and an entry that fails to load is
 * logged and skipped. The chosen certificate and its token stay on ClientAuthentication, where
 * AccountService reads them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Configuration;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public class AuthenticationHandler : IAuthenticationHandler 
    {
        #region Fields

        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Sorted by ascending expiration date, so the certificate that expires soonest is tried
        /// first. The field is null until RefreshCertificates is called.
        /// </summary>
        private IOrderedEnumerable<Rallavik.Online.Infrastructure.PrivateCertificate> _certificates;

        #endregion Fields

        #region Constructors

        public AuthenticationHandler(IBackendAuthenticationService backendAuthenticationService)
        {
            ClientAuthentication = backendAuthenticationService;
        }

        #endregion Constructors

        #region Properties

        public IBackendAuthenticationService ClientAuthentication { get; private set; }

        #endregion Properties

        #region IAuthenticationHandler Members

        /// <summary>
        /// Each attempt overwrites the service's Certificate and Token, and the loop stops at the
        /// first non-null token. If every certificate fails, the last one tried stays set with a
        /// null Token; in every case failure is only logged, never thrown.
        /// </summary>
        public void FindValidCertificate()
        {
            if (_certificates != null)
            {
                foreach (var certificate in _certificates)
                {
                    ClientAuthentication.Certificate = certificate;
                    ClientAuthentication.Token = ClientAuthentication.RetrieveSecurityToken();
                                     
                    if (ClientAuthentication.Token != null)
                    {
                        Logger.Info("Found valid certificate:" + certificate.Subject);
                        return;
                    }
                }
            }
            Logger.Info("Unable to find valid certificate for authentication!");
        }

        public void RefreshCertificates(IEnumerable<PrivateCertificate> certificates)
        {
             // OrderBy is deferred, so the sort runs again each time the certificates are
             // enumerated, over the sequence the caller passed in.
             var sorted = certificates.OrderBy(c => c.ExpirationDate);
             _certificates = sorted;
        }

        public void RefreshCertificates(CertificateConfiguration[] certificateConfigurations)
        {
            var certificates = new List<PrivateCertificate>();

            foreach (var config in certificateConfigurations)
            {
                // Each entry is decoded and loaded in its own try block, so bad base64 or a wrong
                // password loses only that entry. An empty array leaves no certificates.
                try
                {
                    var cert = Convert.FromBase64String(config.RawCertificate);
                    certificates.Add(new PrivateCertificate(cert, config.Password));
                }
                catch (Exception e)
                {
                    Logger.Warn("Could not load certificate from path: " + config.CertificatePath, e);
                }
            }
            RefreshCertificates(certificates);
        }

        #endregion IAuthenticationHandler Members
    }
}
