/*
 * Reads certificate records from the certificateadmin endpoint and posts a public certificate for
 * an account, leaving transport and error mapping to WebApiClientBase. The password argument
 * travels as the escaped id query value.
 */
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class CertificateAdminClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public CertificateAdminClient(Uri pServiceUri)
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

        public CertificateAdminInfo[] Get(string password)
        {
            return Get<CertificateAdminInfo[]>($"certificateadmin?id={Uri.EscapeDataString(password ?? string.Empty)}");
        }


        /// <summary>
        /// accountNumber has no empty-string fallback, so it must not be null: calling ToString on
        /// null throws before any request is sent. The certificate is the JSON body and no response
        /// body is read.
        /// </summary>
        public void AddCertificateToAccount(string password, string accountNumber, PublicCertificate certificate,
            string userName, string machineName)
        {
            var path = $"certificateadmin?id={Uri.EscapeDataString(password ?? string.Empty)}" +
                       $"&account={Uri.EscapeDataString(accountNumber.ToString())}" +
                       $"&hostname={Uri.EscapeDataString(machineName ?? string.Empty)}" +
                       $"&userName={Uri.EscapeDataString(userName ?? string.Empty)}";
            Post(path, certificate);
        }
    }
}
