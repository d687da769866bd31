/*
 * Wraps the online account backend's HTTP proxy clients behind one service for accounts,
 * certificates, databases, time slots, subdomains, logos and heartbeats. Each public method builds
 * a fresh proxy client in a using block, makes one call and disposes the client, so no client
 * state carries over between calls. Every method that hands _authenticator.Token to a client first
 * calls EnsureTokenIsSet. That method may re-run certificate lookup on the shared authentication
 * handler, and it throws when no token can be obtained. All clients target the ClientApiUri base
 * address except in the two V2 time slot methods, which use ClientV2ApiUri.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public sealed class AccountService : IAccountService
    {
        /// <summary>
        /// Base address for every proxy client except TimeSlotClientV2; parsed once from
        /// configuration at construction.
        /// </summary>
        private readonly Uri _accountApplicationURL;
        /// <summary>
        /// Base address used only by TimeSlotClientV2.
        /// </summary>
        private readonly Uri _backendV2Uri;
        /// <summary>
        /// Client authentication taken from the handler. Its RetrieveSecurityToken result decides
        /// whether a call may proceed, and its Token is what the authenticated clients receive.
        /// </summary>
        private readonly IBackendAuthenticationService _authenticator;
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Reads both API addresses from configuration, and new Uri throws if either value is null
        /// or not a valid absolute URI, so a bad configuration fails here rather than on the first
        /// call. The handler is kept alongside its ClientAuthentication because EnsureTokenIsSet
        /// needs the handler to retry certificate lookup.
        /// </summary>
        public AccountService(IAuthenticationHandler authenticationHandler)
        {
            _accountApplicationURL = new Uri(OpusDesktopAppConfiguration.ClientApiUri);
            _backendV2Uri = new Uri(OpusDesktopAppConfiguration.ClientV2ApiUri);
            _authenticator = authenticationHandler.ClientAuthentication;
            AuthenticationHandler = authenticationHandler;
        }

        public IAuthenticationHandler AuthenticationHandler { get; }

        /// <summary>
        /// No token check and no token are involved; the plain ApplicationClient sends the
        /// activation, so this call does not depend on authentication state.
        /// </summary>
        public void ActivateAccount(AccountActivation accountActivation)
        {
            using (var appClient = new ApplicationClient(_accountApplicationURL))
            {
                appClient.ActivateAccount(accountActivation);
            }
        }

        public Account GetAccount()
        {
            EnsureTokenIsSet();

            using (var appClient = new AuthenticatedAccountClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetAccount();
            }
        }

        /// <summary>
        /// Also skips the token check: the account is looked up with the given private certificate
        /// through the unauthenticated AccountClient.
        /// </summary>
        public Account GetAccountByCertificate(PrivateCertificate privateCertificate)
        {
            using (var appClient = new AccountClient(_accountApplicationURL))
            {
                return appClient.GetAccount(privateCertificate);
            }
        }

        public IEnumerable<PublicCertificate> GetCertificates()
        {
            EnsureTokenIsSet();

            using (var appClient = new CertificateClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetCertificates();
            }
        }

        public void AddCertificate(PublicCertificate certificate)
        {
            EnsureTokenIsSet();

            using (var appClient = new CertificateClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.AddCertificate(certificate);
            }
        }

        public RallavikDatabase[] GetDatabases()
        {
            EnsureTokenIsSet();

            using (var appClient = new RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetAllDatabases();
            }
        }

        public RallavikDatabase GetDatabase(Guid opusDatabaseID)
        {
            EnsureTokenIsSet();

            using (var appClient = new RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetDatabase(opusDatabaseID);
            }
        }

        public void AddDatabase(RallavikDatabase opusDatabase)
        {
            EnsureTokenIsSet();

            using (var appClient = new RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.AddDatabase(opusDatabase);
            }
        }

        public void DeleteDatabase(Guid opusDatabaseID)
        {
            EnsureTokenIsSet();

            using (var appClient = new RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.DeleteDatabase(opusDatabaseID);
            }
        }

        /// <summary>
        /// Sends a ready-made diff directly; the overload below builds one from a full entity.
        /// </summary>
        public RallavikDatabase UpdateDatabase(RallavikDatabaseDiff opusDatabaseDiff)
        {
            EnsureTokenIsSet();

            using (var appClient = new RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.UpdateDatabase(opusDatabaseDiff);
            }
        }

        /// <summary>
        /// Reads the current server copy by the entity's RallavikDatabaseID and compares it with
        /// the updated entity via RallavikDatabaseDiff.Compare. It then sends that diff through the
        /// same client instance and returns the server's result.
        /// </summary>
        public RallavikDatabase UpdateDatabase(RallavikDatabase updatedOpusDatabase)
        {
            EnsureTokenIsSet();

            using (var appClient = new RallavikDatabaseClient(_accountApplicationURL, _authenticator.Token))
            {
                var originalDatabaseEntity = appClient.GetDatabase(updatedOpusDatabase.RallavikDatabaseID);
                RallavikDatabaseDiff opusDatabaseDiff = RallavikDatabaseDiff.Compare(originalDatabaseEntity, updatedOpusDatabase, false);
                return appClient.UpdateDatabase(opusDatabaseDiff);
            }
        }

        public byte[] GetRallavikDatabaseRowVersion(Guid opusDatabaseID)
        {
            EnsureTokenIsSet();

            using (var appClient = new RowVersionClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetRallavikDatabaseRowVersion(opusDatabaseID);
            }
        }

        public AdministrationSettings GetAdministrationSettings()
        {
            EnsureTokenIsSet();

            using (var appClient = new AdministrationSettingClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetAdministrationSettings();
            }
        }

        /// <summary>
        /// Same as the parameterless overload, but passes backendVersion through to the client.
        /// </summary>
        public AdministrationSettings GetAdministrationSettings(string backendVersion)
        {
            EnsureTokenIsSet();

            using (var appClient = new AdministrationSettingClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetAdministrationSettings(backendVersion);
            }
        }

        public TimeSlot[] GetClinicianTimeSlots(Clinician clinician)
        {
            EnsureTokenIsSet();

            using (var appClient = new TimeSlotClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetClinicianTimeSlots(clinician);
            }
        }

        public void UpdateTimeSlots(TimeSlotDiff timeslotDiff)
        {
            EnsureTokenIsSet();
            using (var appClient = new TimeSlotClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.UpdateTimeSlots(timeslotDiff);
            }
        }

        public Subdomain[] GetSubdomains()
        {
            EnsureTokenIsSet();
            using (var appClient = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.GetSubdomains();
            }
        }

        public bool CheckSubdomainAvailability(string domainName)
        {
            EnsureTokenIsSet();
            using (var appClient = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                return appClient.SubdomainNameAvailable(domainName);
            }
        }

        public void AddSubdomain(Subdomain subdomain)
        {
            EnsureTokenIsSet();
            using (var appClient = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.AddSubdomain(subdomain);
            }
        }

        public void UpdateSubdomain(Subdomain subdomain)
        {
            EnsureTokenIsSet();
            using (var appClient = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.UpdateSubdomain(subdomain);
            }
        }

        /// <summary>
        /// Only the subdomain's Name is sent; a null subdomain throws NullReferenceException after
        /// the token check has run.
        /// </summary>
        public void DeleteSubdomain(Subdomain subdomain)
        {
            EnsureTokenIsSet();
            using (var appClient = new SubdomainClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.DeleteSubdomain(subdomain.Name);
            }
        }

        /// <summary>
        /// Only the certificate's Thumbprint is sent to identify the certificate to delete.
        /// </summary>
        public void DeleteCertificate(PublicCertificate certificate)
        {
            EnsureTokenIsSet();

            using (var appClient = new CertificateClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.DeleteCertificate(certificate.Thumbprint);
            }
        }

        public void UploadLogo(string subdomain, byte[] fileContents)
        {
            EnsureTokenIsSet();

            using (var appClient = new LogoClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.UploadLogo(subdomain, fileContents);
            }
        }

        public void UploadProfilePic(string subdomain, string cId, byte[] fileContents)
        {
            EnsureTokenIsSet();

            using (var appClient = new LogoClient(_accountApplicationURL, _authenticator.Token))
            {
                // The client id is appended to the subdomain as a cId query parameter. For
                // example, subdomain "clinic" with cId "12" becomes "clinic?cId=12"; both values
                // are concatenated as given.
                appClient.UploadProfilePic(subdomain + "?cId=" + cId, fileContents);
            }
        }

        public void DeleteProfilePic(string subdomain, string cId)
        {
            EnsureTokenIsSet();

            using (var appClient = new LogoClient(_accountApplicationURL, _authenticator.Token))
            {
                // Builds the same "subdomain?cId=..." string as UploadProfilePic, so both calls
                // address the same picture.
                appClient.DeleteProfilePic(subdomain + "?cId=" + cId);
            }
        }

        public Account UpdateAccount(Account account)
        {
            EnsureTokenIsSet();
            using (var appClient = new AuthenticatedAccountClient(_accountApplicationURL, _authenticator.Token))
            {
                appClient.UpdateAccount(account);
                // Returns the same Account instance that was passed in, not a value read back from
                // the server.
                return account;
            }
        }

        /// <summary>
        /// The subdomain name goes to the HeartbeatClient constructor and the database IDs go to
        /// the call itself; GoOnline and GoOffline follow the same pattern.
        /// </summary>
        public void PingHeartbeat(List<Guid> databaseIds, string subdomainName)
        {
            EnsureTokenIsSet();
            using (var appClient = new HeartbeatClient(_accountApplicationURL, _authenticator.Token, subdomainName))
            {
                appClient.PingHeartbeat(databaseIds);
            }
        }

        public void GoOnline(List<Guid> databaseIds, string subdomainName)
        {
            EnsureTokenIsSet();
            using (var appClient = new HeartbeatClient(_accountApplicationURL, _authenticator.Token, subdomainName))
            {
                appClient.GoOnline(databaseIds);
            }
        }

        public void GoOffline(List<Guid> databaseIds, string subdomainName)
        {
            Logger.Info("Going offline.");

            EnsureTokenIsSet();
            using (var appClient = new HeartbeatClient(_accountApplicationURL, _authenticator.Token, subdomainName))
            {
                appClient.GoOffline(databaseIds);
            }

            // Logged only after the call returns; if the token check or GoOffline throws, only
            // "Going offline." appears in the log.
            Logger.Info("You are now offline.");
        }

        /// <summary>
        /// Gets a token and, if the first attempt returns null, retries once after asking the
        /// handler to find a valid certificate. If the token is still null it throws
        /// UnauthorizedAccessException. Callers build their clients from _authenticator.Token after
        /// this returns.
        /// </summary>
        private string EnsureTokenIsSet()
        {
            var token = _authenticator.RetrieveSecurityToken();
            if (token == null)
            {
                // Attempt to refresh token
                AuthenticationHandler.FindValidCertificate();
                // FindValidCertificate's own outcome is not inspected; only whether a token now
                // exists decides the next step.
                token = _authenticator.RetrieveSecurityToken();
            }

            // Null here means both attempts failed, so the calling method throws before creating
            // any proxy client.
            if (token == null)
            {
                throw new UnauthorizedAccessException("Not authorized");
            }

            return token;
        }

        /// <summary>
        /// Same pattern as UpdateTimeSlots, but against the V2 base address and with a
        /// TimeSlotDiffV2.
        /// </summary>
        public void UpdateTimeSlotsV2(TimeSlotDiffV2 timeslotDiff)
        {
            EnsureTokenIsSet();
            using (var appClient = new TimeSlotClientV2(_backendV2Uri, _authenticator.Token))
            {
                appClient.UpdateTimeSlots(timeslotDiff);
            }
        }

        /// <summary>
        /// Returns batches of available time slots from the V2 API rather than the flat TimeSlot
        /// array of GetClinicianTimeSlots.
        /// </summary>
        public AvailableTimeslotBatch[] GetClinicianTimeSlotsV2(Clinician clinician)
        {
            EnsureTokenIsSet();

            using (var appClient = new TimeSlotClientV2(_backendV2Uri, _authenticator.Token))
            {
                return appClient.GetClinicianTimeSlots(clinician);
            }
        }
    }
}
