/*
 * Supplies the backend's security token. A cached shared access signature token is reused while
 * its expiry is valid; otherwise a new one is requested from the backend API with the current
 * certificate's thumbprint and the account id. The account id is read from and written to the
 * configuration handler.
 */
using BELSAVEL.DesktopApplication.Configuration;
using System;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Azure.SAS;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;

namespace Rallavik.Online.OnlineBooking.Backend.Authentication
{
    public class BackendAuthenticationService : IBackendAuthenticationService
    {
        private readonly Uri _backendAPIUri;

        private readonly ConfigurationHandler _configurationHandler;

        public BackendAuthenticationService(ConfigurationHandler configurationHandler)
        {
            _configurationHandler = configurationHandler;
            string address = _configurationHandler.AppSettings["ApiUri"].Value;
            _backendAPIUri = new Uri(address);
        }

        public Guid AccountId
        {
            get
            {
                //If account is not set - load from configuration
                if (_configurationHandler.ServiceConfiguration.AccountNumber == default(Guid))
                {
                    _configurationHandler.LoadConfiguration(null);
                }
                // If the loaded configuration still has no account, Guid.Empty is returned.
                return _configurationHandler.ServiceConfiguration.AccountNumber;
            }
            set
            {
                // Reloading before the assignment means the save writes the current configuration
                // with only the account number changed.
                _configurationHandler.LoadConfiguration(null);
                _configurationHandler.ServiceConfiguration.AccountNumber = value;
                _configurationHandler.SaveConfiguration();
            }
        }

        public string Token { get; set; }

        public PrivateCertificate Certificate { get; set; }

        public string CreateSamlToken()
        {
            throw new NotImplementedException("CreateSamlToken");
        }

        public string RetrieveSecurityToken()
        {
            if (!string.IsNullOrEmpty(Token))
            {
                var parser = new ParsedSharedAccessSignatureToken(Token);
                if (parser.IsExpiryValid())
                {
                    return Token;
                }
            }
            // Without a certificate no new token can be requested, and the null result tells
            // callers such as the handler to try another certificate.
            if (Certificate == null)
            {
                return null;
            }
            using (var authenticationProxy = new BackendAuthenticationClient(_backendAPIUri))
            {
                // The new token replaces the cached one and is reused until it expires. Reading
                // AccountId here may load the configuration.
                Token = authenticationProxy.GetToken(Certificate.Thumbprint, AccountId);
                return Token;
            }
        }
    }
}
