/*
 * Resolves a backend security token. A cached token is returned while its shared access signature
 * expiry is still valid. Otherwise a new token is fetched from the backend API using the
 * certificate thumbprint and the account id, then kept in Token. The account id lives in the
 * service configuration, which is reloaded on every get and set and saved in full on every set.
 */
using Rallavik.Online.Infrastructure.Azure.SAS;
using System;
using System.Configuration;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.ServiceBus;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;


namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    #region BackendAuthenticationService
    /// <summary>
    /// Authentication token resolver that reuses a valid token or retrieves a new one from the backend using the certificate
    /// </summary>
    public class BackendAuthenticationService : IBackendAuthenticationService
    {
        private readonly ConfigurationHandler _configurationHandler;
        /// <summary>
        /// The backend API address is read from the desktop app configuration once, when the
        /// service is constructed.
        /// </summary>
        private readonly Uri _backendAPIUri = new Uri(OpusDesktopAppConfiguration.ClientApiUri);
        public BackendAuthenticationService(ConfigurationHandler configurationHandler)
        {
            _configurationHandler = configurationHandler;
        }

        public Guid AccountId
        {
            get
            {
                // The configuration is loaded before every read, so each call goes through the
                // configuration handler rather than a value held here.
                _configurationHandler.LoadConfiguration(null);
                return _configurationHandler.ServiceConfiguration.AccountNumber;
            }
            set
            {
                _configurationHandler.LoadConfiguration(null);
                _configurationHandler.ServiceConfiguration.AccountNumber = value;
                _configurationHandler.SaveConfiguration(ConfigurationSaveMode.Full);
            }
        }

        public string Token { get; set; }

        public PrivateCertificate Certificate { get; set; }

        public string CreateSamlToken()
        {
            throw new NotImplementedException(nameof(CreateSamlToken));
        }

        /// <summary>
        /// Returns null when there is no token with a valid expiry and no certificate is set.
        /// </summary>
        public string RetrieveSecurityToken()
        {
            /* Token is currently valid!*/
            if (!string.IsNullOrEmpty(Token) &&
                new ParsedSharedAccessSignatureToken(Token).IsExpiryValid())
            {
                return Token;
            }

            /* Token is not given or not valid, and we have a certificate, get the token again once more*/
            if (Certificate == null) return null;
            // The client is disposed once the call returns. The fetched token replaces Token, so
            // later calls reuse it until its expiry is no longer valid.
            using (var client = new BackendAuthenticationClient(_backendAPIUri))
            {
                Token = client.GetToken(Certificate.Thumbprint, AccountId);
                return Token;
            }
        }
    }
    #endregion

}
