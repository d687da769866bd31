/*
 * Forwards administrative operations on accounts, certificates, databases, subdomains and API
 * permissions to the remote admin API at the address in the AdminApiUri setting. Each method opens
 * a dedicated client for the single call and disposes it afterwards. Read calls pass only the
 * admin password. Changing calls also send the Windows user and a machine description that
 * includes the local IPv4 address, which the constructor resolves once.
 */
using Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies;
using Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies.Admin;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Net;
using System.Net.Sockets;
using Rallavik.Online.Infrastructure.Authentication;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public sealed class OpusAdminService : IOpusAdminService
    {
        private readonly Uri _adminURL;
        private readonly IBackendAuthenticationService _authenticator;
        public OpusAdminService() {
            _adminURL = new Uri(ConfigurationManager.AppSettings["AdminApiUri"]);
            // Resolved once here, so a network change after construction does not show up in later
            // audit strings.
            LocalIp = OpusAdminService.GetLocalIPAddress();
        }

        private string MachineName => "Machine=" + Environment.MachineName + ";Local ip=" + LocalIp;

        public string LocalIp { get; private set; }

        public static string GetLocalIPAddress() {
            // Connecting a UDP socket sends no packets; it only makes the OS pick the local
            // address it would route from to reach that IPv4 address, which LocalEndPoint then
            // reports. With no IPv4 route, Connect throws, and because the constructor calls this
            // method, construction throws too.
            using (Socket socket = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.IP)) {
                socket.Connect("8.8.8.8", 65530);


                IPEndPoint endPoint = socket.LocalEndPoint as IPEndPoint;
                return endPoint.Address.ToString();
            }
        }

        private string UserName => Environment.UserDomainName + "\\" + Environment.UserName;

        public void CreateAccount(Account account, string password) {
            using (var client = new ApplicationClient(_adminURL))
            {
                // The user and machine strings go with every changing call in this class; the Get
                // calls send only the password.
                client.CreateAccount(account, password, UserName, MachineName);
            }
        }

        public IEnumerable<CertificateAdminInfo> GetCertificates(string password) {
            using (var client = new CertificateAdminClient(_adminURL))
            {
                return client.Get(password);
            }
        }

        public OpusDatabaseInformation[] GetDatabases(string password) {
            using (var client = new DatabaseAdminClient(_adminURL))
            {
                return client.Get(password);
            }
        }

        public Subdomain[] GetSubdomains(string password) {
            using (var client = new SubdomainAdminClient(_adminURL))
            {
                return client.Get(password);
            }
        }

        public Account[] GetAccounts(string password) {
            using (var client = new AccountAdminClient(_adminURL))
            {
                return client.Get(password);
            }
        }

        public void DeactivateAccount(Account account, string password) {
            using (var client = new AccountAdminClient(_adminURL))
            {
                client.DeactivateAccount(account, password, UserName, MachineName);
            }
        }

        public void AddCertificateToAccount(string password, string accountNumber, PublicCertificate cert) {
            using (var client = new CertificateAdminClient(_adminURL))
            {
                client.AddCertificateToAccount(password, accountNumber, cert, UserName, MachineName);
            }
        }

        public void ActivateApiKey(Account account, string password) {
            using (var client = new AccountAdminClient(_adminURL))
            {
                client.ActivateApiKey(account, password, UserName, MachineName);
            }
        }

        public void DeactivateApiKey(Account account, string password) {
            using (var client = new AccountAdminClient(_adminURL))
            {
                client.DeactivateApiKey(account, password, UserName, MachineName);
            }
        }

        /// <summary>
        /// Unlike the other changing calls, this one takes no password; only the account ID, the
        /// permission set and the audit strings are sent.
        /// </summary>
        public void SetAPIPermissions(Guid accountID, ICollection<APIPermission> apiPermissions) {
            using (var client = new APIPermissionsAdminClient(_adminURL))
            {
                client.UpdatePermissions(accountID, apiPermissions, UserName, MachineName);
            }
        }
    }
}
