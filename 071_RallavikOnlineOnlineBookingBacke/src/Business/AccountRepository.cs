/*
 * Wraps an account service for a client. The constructor loads the stored certificate
 * configuration and passes the resulting private certificates to the service's authentication
 * handler before any other call is made. GetAccount and GetAccountByCertificate store the fetched
 * account in a static field. The subdomain, database and certificate lookups call the service only
 * while that field is set; otherwise they return null or zero. Service failures in those lookups
 * are written to the console and not rethrown.
 */
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Linq;
using Rallavik.Online.Infrastructure.Exceptions;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public class AccountRepository : IAccountRepository
    {
        #region Fields

        /// <summary>
        /// Static, so an account fetched through one repository also enables the guarded lookups in
        /// every other instance; only GetAccount and GetAccountByCertificate assign it.
        /// </summary>
        private static Account _account;
        private readonly IAccountService _accountService;
        private readonly ConfigurationHandler _handler;

        #endregion

        #region Constructors

        public AccountRepository(IAccountService accountService)
        {
            if (accountService == null)
                throw new ArgumentNullException();

            _accountService = accountService;
            _handler = new ConfigurationHandler();
            // Running this in the constructor means every later service call is made with the
            // configured certificates already refreshed.
            RefreshAuthenticationCertificates();
        }

        #endregion

        #region Public methods

        public Account GetAccount()
        {
            // Whatever the service returns is stored, null included, and a null turns the guarded
            // lookups back off.
            _account = _accountService.GetAccount();
            return _account;
        }

        public Account UpdateAccount(Account account)
        {
            var accountToReturn = _accountService.UpdateAccount(account);
            return accountToReturn;
        }
        public Account GetAccountByCertificate(Certificate certificate)
        {
            // certificate must not be null, since its PrivateCertificate is read before the
            // service call.
            var account = _accountService.GetAccountByCertificate(certificate.PrivateCertificate);

            // When no account is found, the exception is raised before the assignment, so the
            // previously stored account stays in place.
            if (account == null)
            {
                throw new NotFoundException("Account");
            }

            _account = account;
            return account;
        }

        public SubdomainObservable GetSubDomain()
        {
            SubdomainObservable _SubDomain = null;

            if (_account != null)
            {
                try
                {
                    Subdomain[] subdomains = _accountService.GetSubdomains();
                    // Only the first subdomain is wrapped. An empty or null array throws here, and
                    // the catch below swallows it, so the caller gets null.
                    if (subdomains[0] != null)
                        _SubDomain = new SubdomainObservable(subdomains[0]);

                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.Message);
                }

            }
            return _SubDomain;

        }

        public int GetNumberOfRallavikDatabases()
        {
            List<RallavikDatabase> databases = new List<RallavikDatabase>();

            if (_account != null)
            {
                try
                {
                    // If this throws, the empty list is kept and the count is 0, the same result
                    // as an account with no databases.
                    databases = _accountService.GetDatabases().ToList();
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.Message);
                }

            }

            return databases.Count; // return to confirm that this worked.
        }
        public int GetNumberOfCertificates()
        {
            List<PublicCertificate> certificates = new List<PublicCertificate>();
            
            if (_account != null)
            {
                try
                {
                    // A failure here likewise leaves the empty list, so 0 can mean either no
                    // certificates or a failed call.
                    certificates = _accountService.GetCertificates().ToList();
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.Message);
                }
            }
            return certificates.Count; // return to confirm that this worked.
        }

        public void ActiveAccount(AccountActivation activation)
        {
            // A null activation is ignored without any error.
            if (activation != null)
            {
                _accountService.ActivateAccount(activation);
            }
        }

        public void SaveAccountNumber(Guid accountNumber)
        {
            // The configuration is reloaded first, so the save writes the current stored values
            // together with the new account number.
            _handler.LoadConfiguration();
            _handler.ServiceConfiguration.AccountNumber = accountNumber;
            _handler.SaveConfiguration(ConfigurationSaveMode.Full);
        }

        #endregion

        #region Private methods

        private void RefreshAuthenticationCertificates()
        {
            _handler.LoadConfiguration();

            var certificates = new List<Certificate>();

            foreach (CertificateConfiguration certificateConfiguration in _handler.ServiceConfiguration.Certificates)
            {
                // Each configured entry's raw PFX data and password are turned into a private
                // certificate.
                var certificate = PrivateCertificate.CreateFromRawPfx(certificateConfiguration.RawCertificate, certificateConfiguration.Password);
                certificates.Add(new Certificate(certificate));
            }

            // Entries whose private certificate is null are dropped before the array is handed to
            // the handler.
            var privateCertificates = certificates.Where(c => c.PrivateCertificate != null).Select(c => c.PrivateCertificate).ToArray();
            _accountService.AuthenticationHandler.RefreshCertificates(privateCertificates);
        }
        #endregion

    }
}
