/*
 * Declares the admin operations over accounts, certificates, databases, subdomains, API key
 * activation and API permissions. Each member takes a password argument alongside its data.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    internal interface IOpusAdminService
    {
        void CreateAccount(Account account, String password);
        Account[] GetAccounts(string password);
        IEnumerable<CertificateAdminInfo> GetCertificates(string password);
        RallavikDatabaseInformation[] GetDatabases(string password);
        Subdomain[] GetSubdomains(string password);
        void ActivateApiKey(Account account, string password);
        void DeactivateApiKey(Account account, string password);
        void SetAPIPermissions(Guid accountID, ICollection<APIPermission> apiPermissions, string password);
        void UpdateAccount(Account account, string password);
    }
}
