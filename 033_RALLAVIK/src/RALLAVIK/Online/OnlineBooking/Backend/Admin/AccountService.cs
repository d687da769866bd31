/*
 * Gives the admin backend one entry point to the remote account API: each public method opens a
 * new service proxy against the URI from the "ApiUri" app setting, makes one call, and disposes
 * the proxy before returning. Every method except ActivateAccount and GetAccountByCertificate
 * first calls EnsureTokenIsSet. That call gets a security token from the shared authentication
 * service and, if there is none, asks the authentication handler to try its certificates. The
 * proxies then read the token from that same service, so the token check has to run before a proxy
 * is built. No proxy is kept between calls.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Security.Principal;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies;
using Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies.Admin;
using Rallavik.Online.OnlineBooking.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure;
using System.ServiceModel;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public sealed class AccountService : IAccountService
    {
        /// <summary>
        /// Base address for every proxy, built once in the constructor.
        /// </summary>
        readonly Uri _accountApplicationURL;
        /// <summary>
        /// The handler's authentication service is cached so that the token check and the proxies
        /// work on the same object whose Token the check fills in.
        /// </summary>
        readonly IBackendAuthenticationService _authenticator;
        

        /// <summary>
        /// The Uri constructor throws if "ApiUri" is missing or is not an absolute URI, so a bad
        /// setting fails here rather than on the first call.
        /// </summary>
        public AccountService(
              IAuthenticationHandler authenticationHandler)
        {
            _accountApplicationURL = new Uri(ConfigurationManager.AppSettings["ApiUri"]);
            _authenticator = authenticationHandler.ClientAuthentication;
            // Kept so EnsureTokenIsSet can ask the handler to search for a working certificate
            // when no token is available.
            this.AuthenticationHandler = authenticationHandler;
        }

        #region IAccountService Members

        public IAuthenticationHandler AuthenticationHandler { get; private set; }

        /// <summary>
        /// No token check here, because ApplicationClient is built from the address alone and
        /// carries no token.
        /// </summary>
        public void ActivateAccount(AccountActivation accountActivation)
        {
            using (var client = new ApplicationClient(_accountApplicationURL))
            {
                client.ActivateAccount(accountActivation);
            }
        }

        public Account GetAccount()
        {
            EnsureTokenIsSet();
            // The proxy is given _authenticator.Token. With the BackendAuthenticationService
            // shown, the token check stores any newly fetched token there, so both hold the same
            // value.
            using (var client = new AccountClient(_accountApplicationURL, _authenticator.Token))
            {
                return client.GetAccount();
            }
        }

        /// <summary>
        /// Also sent without a token: the caller's private certificate identifies the account
        /// instead.
        /// </summary>
        public Account GetAccountByCertificate(PrivateCertificate privateCertificate)
        {
            using (var client = new AccountClient(_accountApplicationURL))
            {
                return client.GetAccount(privateCertificate);
            }
        }

        public IEnumerable<PublicCertificate> GetCertificates()
        {
            EnsureTokenIsSet();
            using (var client = new CertificateClient(_accountApplicationURL, _authenticator.Token))
            {
                return client.GetCertificates();
            }
        }

        public void AddCertificate(PublicCertificate certificate)
        {
            EnsureTokenIsSet();
            using (var accountClient = new CertificateClient(_accountApplicationURL, _authenticator.Token))
            {
                accountClient.AddCertificate(certificate);
            }
        }

        public RallavikDatabase[] GetDatabases()
        {
            EnsureTokenIsSet();
            using (var accountClient = new Admin.ServiceProxies.RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                return accountClient.GetAllDatabases();
            }
        }

        public RallavikDatabase GetDatabase(Guid rallavikDatabaseID)
        {
            EnsureTokenIsSet();
            using (var accountClient = new Admin.ServiceProxies.RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                return accountClient.GetDatabase(rallavikDatabaseID);
            }
        }

        public void AddDatabase(RallavikDatabase rallavikDatabase)
        {
            EnsureTokenIsSet();
            using (var accountClient = new Admin.ServiceProxies.RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                accountClient.AddDatabase(rallavikDatabase);
            }
        }

        public void DeleteDatabase(Guid rallavikDatabaseID)
        {
            EnsureTokenIsSet();
            using (var accountClient = new Admin.ServiceProxies.RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                accountClient.DeleteDatabase(rallavikDatabaseID);
            }
        }

        public RallavikDatabase UpdateDatabase(RallavikDatabaseDiff rallavikDatabaseDiff)
        {
            EnsureTokenIsSet();
            using (var accountClient = new Admin.ServiceProxies.RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                return accountClient.UpdateDatabase(rallavikDatabaseDiff);
            }
        }

        /// <summary>
        /// Turns a full object into a partial update. It reads the stored database by its ID,
        /// compares it with the caller's copy, and sends only the resulting diff, all through one
        /// proxy.
        /// </summary>
        public RallavikDatabase UpdateDatabase(RallavikDatabase updatedRallavikDatabase)
        {
            EnsureTokenIsSet();

            using (var accountClient = new Admin.ServiceProxies.RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                RallavikDatabase database = accountClient.GetDatabase(updatedRallavikDatabase.RallavikDatabaseID);

                // The stored copy is the first argument and the caller's copy the second, so the
                // diff runs from the current state to the requested one.
                RallavikDatabaseDiff databasediff = RallavikDatabaseDiff.Compare(database, updatedRallavikDatabase, false);
                
                return accountClient.UpdateDatabase(databasediff);
            }
        }

        public byte[] GetRallavikDatabaseRowVersion(Guid rallavikDatabaseID)
        {
            EnsureTokenIsSet();
            using (var accountClient = new Admin.ServiceProxies.RowVersionClient(_accountApplicationURL, _authenticator.Token))
            {
                return accountClient.GetRallavikDatabaseRowVersion(rallavikDatabaseID);
            }
        }

        public AdministrationSettings GetAdministrationSettings()
        {
            EnsureTokenIsSet();
            using (var client = new AdministrationSettingClient(_accountApplicationURL, _authenticator.Token))
            {
                return client.GetAdministrationSettings();
            }
        }

		/// <summary>
		/// BackendExpert passes the assembly version with its dots replaced by underscores, for
		/// example "1_4_2_0".
		/// </summary>
		public AdministrationSettings GetAdministrationSettings(string backendVersion)
		{
		    EnsureTokenIsSet();
		    using (var client = new AdministrationSettingClient(_accountApplicationURL, _authenticator.Token))
		    {
		        return client.GetAdministrationSettings(backendVersion);
		    }
		}

		public TimeSlot[] GetClinicianTimeSlots(Clinician clinician)
        {
            EnsureTokenIsSet();
            using (var client = new TimeSlotClient(_accountApplicationURL, _authenticator.Token))
            {
                return client.GetClinicianTimeSlots(clinician);
            }
        }

        public void UpdateTimeSlots(TimeSlotDiff timeslotDiff)
        {
            EnsureTokenIsSet();
            using (var client = new TimeSlotClient(_accountApplicationURL, _authenticator.Token))
                client.UpdateTimeSlots(timeslotDiff);
        }

        #endregion IAccountService Members

        #region Subdomain

        public Subdomain[] GetSubdomains()
        {
            EnsureTokenIsSet();
            using (var client = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                return client.GetSubdomains();
            }
        }

        public bool CheckSubdomainAvailability(string domainName)
        {
            EnsureTokenIsSet();
            using (var client = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                return client.SubdomainNameAvailable(domainName);
            }
        }

        #endregion Subdomain

        #region Subdomain (management)

        public void AddSubdomain(Subdomain subdomain)
        {
            EnsureTokenIsSet();
            using (var client = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                client.AddSubdomain(subdomain);
            }
        }

        public void UpdateSubdomain(Subdomain subdomain)
        {
            EnsureTokenIsSet();
            using (var client = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                client.UpdateSubdomain(subdomain);
            }
        }

        /// <summary>
        /// Only the subdomain's Name is sent, so no other field of the argument affects which
        /// subdomain is deleted.
        /// </summary>
        public void DeleteSubdomain(Subdomain subdomain)
        {
            EnsureTokenIsSet();
            using (var client = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                client.DeleteSubdomain(subdomain.Name);
            }
        }

        /// <summary>
        /// Likewise, only the Thumbprint identifies the certificate to remove.
        /// </summary>
        public void DeleteCertificate(PublicCertificate certificate)
        {
            EnsureTokenIsSet();
            using (var authenticationProxy = new CertificateClient(_accountApplicationURL, _authenticator.Token))
            {
                authenticationProxy.DeleteCertificate(certificate.Thumbprint);
            }
            
        }

        #endregion Subdomain (management)

        public void UploadLogo(string subdomain, byte[] fileContents)
        {
            EnsureTokenIsSet();
            using (var client = new LogoClient(_accountApplicationURL, _authenticator.Token))
            {
                client.UploadLogo(subdomain, fileContents);
            }
        }

        /// <summary>
        /// The client id is joined to the subdomain as a query string by plain concatenation:
        /// subdomain "north" and cId "17" give "north?cId=17".
        /// </summary>
        public void UploadProfilePic(string subdomain, string cId, byte[] fileContents)
        {
            EnsureTokenIsSet();
            using (var client = new LogoClient(_accountApplicationURL, _authenticator.Token))
            {
                client.UploadProfilePic(subdomain + "?cId=" + cId, fileContents);
            }
        }

        /// <summary>
        /// Builds the same "subdomain?cId=..." key as UploadProfilePic, so a picture is deleted
        /// under the pair it was uploaded with.
        /// </summary>
        public void DeleteProfilePic(string subdomain, string cId)
        {
            EnsureTokenIsSet();
            using (var client = new LogoClient(_accountApplicationURL, _authenticator.Token))
            {
                client.DeleteProfilePic(subdomain + "?cId=" + cId);
            };
        }

		/// <summary>
		/// Returns a usable token or throws. The first attempt asks the authentication service,
		/// which may return a cached token or fetch one with its current certificate.
		/// </summary>
		string EnsureTokenIsSet()
        {
            string accessToken = _authenticator.RetrieveSecurityToken();
            if (accessToken == null)
            {
                // The handler tries each loaded certificate in turn and leaves the first one that
                // yields a token set on the shared service, so the second retrieve can succeed.
                this.AuthenticationHandler.FindValidCertificate();
                accessToken = _authenticator.RetrieveSecurityToken();
            }
            // A token that is still null means no certificate worked or none were loaded. The
            // exception stops the caller before any proxy is created.
            if (accessToken == null)
                throw new UnauthorizedAccessException("Not authorized");
            return accessToken;
        }
    }
}
