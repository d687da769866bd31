/*
 * Reads certificate information and attaches a public certificate to an account through the
 * certificateadmin route, authenticated by a password in the query rather than a token.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using Newtonsoft.Json;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies.Admin
{
    public sealed class CertificateAdminClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public CertificateAdminClient(Uri pServiceUri)
            : base(pServiceUri)
        {
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public CertificateAdminInfo[] Get(string password)
        {
            // A null password is sent as an empty id value.
            return Get<CertificateAdminInfo[]>(string.Format("certificateadmin?id={0}", Uri.EscapeDataString(password ?? string.Empty)));
        }

        public void AddCertificateToAccount(string password, string accountNumber, PublicCertificate certificate, string userName, string machineName)
        {
            // Unlike the other arguments, accountNumber has no null fallback: a null value throws
            // NullReferenceException on ToString before any request is made.
            var path = "certificateadmin?id=" + Uri.EscapeDataString(password ?? string.Empty) +
                       "&account=" + Uri.EscapeDataString(accountNumber.ToString()) + 
                       "&hostname=" + Uri.EscapeDataString(machineName ?? string.Empty) +
                       "&userName=" + Uri.EscapeDataString(userName ?? string.Empty);

            // The certificate travels in the JSON body; the void Post ignores any response body.
            Post<PublicCertificate>(path, certificate);
        }
    }
}
