/*
 * Carries out account, certificate, database, subdomain and API-permission administration against
 * the admin web API. The admin URL comes from the desktop configuration and the local IP is read
 * once, both in the constructor. Each method creates a new proxy client for the call and disposes
 * of it when done. Methods that change data also send the Windows user and a machine description
 * so the server can record who made the change.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Utils.Networking;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Service to administrate the rallavik web service.
    /// </summary>
    public sealed class RallavikAdminService : IOpusAdminService
    {
        private readonly Uri _adminURL;
        /// <summary>
        /// Built on each access, for example "Machine=HOST;Local ip=&lt;address&gt;"; the IP part
        /// uses the value captured once in the constructor.
        /// </summary>
        private string  MachineName => $"Machine={Environment.MachineName};Local ip={LocalIp}";

        public string LocalIp { get; private set; }

        private string UserName => $@"{Environment.UserDomainName}\{Environment.UserName}";

        public RallavikAdminService()
        {
            _adminURL = new Uri(RallavikDesktopAppConfiguration.AdminApiUri);
            // The local address is resolved once, so a later change of network address does not
            // show up in the machine description.
            LocalIp = IpAddressUtils.GetLocalIpAddress();
        }

        public void CreateAccount(Account account, string password)
        {
            // Each call gets its own client, and the using block disposes of it even when the
            // request throws.
            using (var proxy = new ApplicationClient(_adminURL))
            {
                proxy.CreateAccount(account, password, UserName, MachineName );
            }
        }

        public IEnumerable<CertificateAdminInfo> GetCertificates(string password)
        {
            using (var proxy = new CertificateAdminClient(_adminURL))
            {
                // The result is returned from inside the using block, so the client is disposed of
                // after Get has returned its value.
                return proxy.Get(password);
            }
        }

        public RallavikDatabaseInformation[] GetDatabases(string password)
        {
            using (var proxy = new DatabaseAdminClient(_adminURL))
            {
                return proxy.Get(password);
            }
        }

        public Subdomain[] GetSubdomains(string password)
        {
            using (var proxy = new SubdomainAdminClient(_adminURL))
            {
                return proxy.Get(password);
            }
        }

        public Account[] GetAccounts(string password)
        {
            using (var proxy = new AccountAdminClient(_adminURL))
            {
                return proxy.Get(password);
            }
        }

        /// <summary>
        /// Sends the account through the same UpdateAccount call that UpdateAccount and
        /// ActivateApiKey use, so the change that takes effect depends on the account object passed
        /// in.
        /// </summary>
        public void DeactivateAccount(Account account, string password)
        {
            using (var proxy = new AccountAdminClient(_adminURL))
            {
                proxy.UpdateAccount(account, password, UserName, MachineName );
            }
        }

        public void AddCertificateToAccount(string password, string accountNumber, PublicCertificate cert)
        {
            using (var proxy = new CertificateAdminClient(_adminURL))
            {
                proxy.AddCertificateToAccount(password, accountNumber, cert, UserName, MachineName );
            }
        }

        public void ActivateApiKey(Account account, string password)
        {
            using (var proxy = new AccountAdminClient(_adminURL))
            {
                proxy.UpdateAccount(account, password, UserName, MachineName);
            }
        }

        public void UpdateAccount(Account account, string password)
        {
            using (var proxy = new AccountAdminClient(_adminURL))
            {
                proxy.UpdateAccount(account, password, UserName, MachineName);
            }
        }

        public void DeactivateApiKey(Account account, string password)
        {
            using (var proxy = new AccountAdminClient(_adminURL))
            {
                proxy.DeactivateApiKey(account, password, UserName, MachineName);
            }
        }

        public void SetAPIPermissions(Guid accountID, ICollection<APIPermission> apiPermissions, string password)
        {
            using (var proxy = new APIPermissionsAdminClient(_adminURL))
            {
                // The user and machine description are passed along with the permissions, and the
                // password goes into the query string inside APIPermissionsAdminClient.
                proxy.UpdatePermissions(accountID, apiPermissions, password, UserName, MachineName);
            }
        }

        public void Delete(Guid accountId, string password)
        {
            using (var proxy = new AccountAdminClient(_adminURL))
            {
                // Deletes by the account id alone, together with the same user and machine details
                // that the other changes send.
                proxy.DeleteAccount(accountId, password, UserName, MachineName);
            }
        }
    }
}
