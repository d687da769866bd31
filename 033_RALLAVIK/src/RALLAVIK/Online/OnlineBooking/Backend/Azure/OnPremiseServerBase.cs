/*
 * Hosts TService on Azure Service Bus relay endpoints, creating one endpoint per URI-token pair
 * obtained from the authentication service for OnPremiseAddresses. OpenServer builds a ServiceHost
 * whose endpoints carry a relay binding, a ConnectionStatusBehavior, private discovery settings
 * and a SAS token provider, then opens it, rearms the token refresh timer and creates a
 * ConnectionStatusMonitor over the host. While a host exists, the timer fetches fresh tokens and
 * swaps them into the matching endpoints. Stop closes or aborts the host according to its state,
 * pauses the timer and drops the host reference. UseHttpsChannels chooses between the HTTPS and
 * TCP relay bindings and the connectivity mode.
 */
using Rallavik.Online.Infrastructure.Azure.SAS;
using System.IdentityModel.Tokens;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Threading;
using BELSAVEL.DesktopApplication.Configuration;
using Microsoft.ServiceBus;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.ServiceBus;
using Rallavik.Online.Infrastructure.Utils;

namespace Rallavik.Online.OnlineBooking.Backend.Azure
{
    public class OnPremiseServerBase<TService, TContract>
    {
        private static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
        private readonly IServiceBusAuthenticationService _serviceBusAuthenticationService;
        private ServiceHost _host;

        /// <summary>
        /// Applied as both the send and the receive timeout on either binding.
        /// </summary>
        private static readonly TimeSpan ConnectionTimeout = TimeSpan.FromMinutes(1);
        /// <summary>
        /// One timer per instance. Its callback refreshes this instance's host.
        /// </summary>
        private Timer _tokenRefreshTimer;

        /// <summary>
        /// Created lazily on first access and already running with RefreshTokenInterval as due time
        /// and period. If EnsureClosed touches it first, it is created and then immediately
        /// disabled.
        /// </summary>
        private Timer TokenRefreshTimer =>
            _tokenRefreshTimer ?? (_tokenRefreshTimer = new Timer(RefreshServiceBusAuthTokens, null,
                                      OpusDesktopAppConfiguration.RefreshTokenInterval, OpusDesktopAppConfiguration.RefreshTokenInterval));
        
        /// <summary>
        /// Read by OpenServer and by the refresh callback. The derived server replaces it before
        /// each start.
        /// </summary>
        public List<OnPremiseAddress> OnPremiseAddresses { get; set; } = new List<OnPremiseAddress>();

        public OnPremiseServerBase(IServiceBusAuthenticationService serviceBusAuthenticationService)
        {
            _serviceBusAuthenticationService = serviceBusAuthenticationService;
        }

        public bool UseHttpsChannels { get; set; }

        /// <summary>
        /// Replaced on each successful open and stays null until then. EnsureClosed shuts down the
        /// current instance.
        /// </summary>
        protected ConnectionStatusMonitor StatusMonitor { get; private set; }

        /// <summary>
        /// Close errors are logged, not thrown. The finally block always clears _host, so the next
        /// start builds a fresh host.
        /// </summary>
        public virtual void Stop()
        {
            if (_host != null)
            {
                try
                {
                    EnsureClosed(_host);
                }
                catch (Exception e)
                {
                    Logger.Error("Stopping OnPremise Server", e);
                }
                finally
                {
                    _host = null;
                }
            }
        }

        /// <summary>
        /// enableReconnect has no effect here; only the derived server uses it.
        /// </summary>
        public virtual bool Start(bool enableReconnect = true)
        {
            Logger.Debug("Starting client endpoint server...");
            return OpenServer();
        }

        private bool OpenServer()
        {
            Logger.Debug(
                $"Starting OnPremise Server. Server will listen to endpoints:\n - {string.Join("\n - ", OnPremiseAddresses)}");

            EnvironmentHelper.LogCurrentEnvironment();
            try
            {
                _host = new ServiceHost(typeof(TService));

                // Each pair's URI is used as both the endpoint address and the listen URI. The
                // refresh callback later finds endpoints by that same URI.
                foreach (var auth in _serviceBusAuthenticationService.GetServiceBusAuthenticateServiceUriTokenPairs(OnPremiseAddresses))
                {
                    var serviceBusAuthenticateServiceUri = auth.ServiceBusAuthenticateServiceUri;
                    var token = auth.Token;
                    var binding = this.CreateBinding();

                    // SystemConnectivity is process-wide, so this setting affects every relay
                    // connection in the process, not only this host.
                    ServiceBusEnvironment.SystemConnectivity.Mode = this.ServiceBusConnectivityMode;

                    var endpointRef = _host.AddServiceEndpoint(typeof(TContract), binding, serviceBusAuthenticateServiceUri, serviceBusAuthenticateServiceUri);

                    var triggerBehavior = new ConnectionStatusBehavior();
                    endpointRef.Behaviors.Add(triggerBehavior);

                    // Private discovery keeps the endpoint out of the public service registry
                    // listing.
                    var sd = new ServiceRegistrySettings(DiscoveryType.Private);
                    endpointRef.Behaviors.Add(sd);

                    var sharedSecretCredential = new TransportClientEndpointBehavior(TokenProvider.CreateSharedAccessSignatureTokenProvider(token));
                    endpointRef.Behaviors.Add(sharedSecretCredential);
                }

                _host.Open();
                // Restarts the timer so the first refresh comes one full interval after the host
                // opens.
                TokenRefreshTimer.Change(OpusDesktopAppConfiguration.RefreshTokenInterval, OpusDesktopAppConfiguration.RefreshTokenInterval);
                // The new monitor attaches to the endpoints of the opened host; the previous
                // monitor was shut down in EnsureClosed.
                StatusMonitor = new ConnectionStatusMonitor(_host);
                return true;
            }
            catch (SecurityTokenException ex)
            {
                Logger.Debug("Access denied", ex);
                throw;
            }
            catch (Exception ex)
            {
                Logger.Debug("Unable to start OnPremise server", ex);

                if (_host != null)
                {
                    EnsureClosed(_host);
                    _host = null;
                }
            }

            return false;
        }

        /// <summary>
        /// Created, Opening and Opened hosts get a graceful Close with the configured timeout, and
        /// Faulted hosts are aborted. Closing and Closed hosts are left as they are.
        /// </summary>
        private void EnsureClosed(ServiceHost host)
        {
            StatusMonitor?.Shutdown();
            TokenRefreshTimer.Change(Timeout.Infinite, Timeout.Infinite);
            Logger.Debug("Host state: " + host.State.GetName() + ". Closing");
            switch (host.State)
            {
                case CommunicationState.Created:
                case CommunicationState.Opening:
                case CommunicationState.Opened:
                    host.Close(OpusDesktopAppConfiguration.ServiceHostShutdownTimeout);
                    break;

                case CommunicationState.Faulted:
                    host.Abort();
                    break;
            }

            Logger.Debug("Host state after closure: " + host.State.GetName() + ".");
        }

        /// <summary>
        /// Runs on a timer thread. It returns early when no host is open. Pairs whose URI matches
        /// no endpoint are skipped. Failures are logged at Info level and swallowed, so the timer
        /// keeps firing.
        /// </summary>
        private void RefreshServiceBusAuthTokens(object _)
        {
            try
            {
                if (_host == null) return;
                foreach (var auth in _serviceBusAuthenticationService.GetServiceBusAuthenticateServiceUriTokenPairs(OnPremiseAddresses))
                {
                    var serviceBusAuthenticateServiceUri = auth.ServiceBusAuthenticateServiceUri;
                    var token = auth.Token;

                    // Find the service host's endpoint instance with the correct URI
                    var endpoint = _host.Description.Endpoints.Find(serviceBusAuthenticateServiceUri);

                    if (endpoint != null)
                    {
                        var tokenProvider = TokenProvider.CreateSharedAccessSignatureTokenProvider(token);
                        // OpenServer adds a TransportClientEndpointBehavior to every endpoint it
                        // creates, so the lookup finds the provider to replace.
                        endpoint.Behaviors.Find<TransportClientEndpointBehavior>().TokenProvider = tokenProvider;
                        var tknLog = new ParsedSharedAccessSignatureToken(token);
                        Logger.Info("Service bus authentication token successfully refreshed. Details: " + tknLog, "RefreshServiceBusAuthTokens");
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.Info("Unable to refresh service bus authentication tokens: " + ex, "RefreshServiceBusAuthTokens");
            }
        }

        /// <summary>
        /// When HTTPS is off, TCP relay bindings are paired with Http connectivity mode, not TCP.
        /// </summary>
        private ConnectivityMode ServiceBusConnectivityMode =>
            this.UseHttpsChannels ? ConnectivityMode.Https : ConnectivityMode.Http;

        private Binding CreateBinding()
        {
            return UseHttpsChannels ? CreateHttpsBinding() : CreateTCPBinding();
        }

        private Binding CreateHttpsBinding()
        {
            Logger.Debug("Creating https binding");

            var binding =
                new WS2007HttpRelayBinding(EndToEndSecurityMode.Transport, RelayClientAuthenticationType.RelayAccessToken)
                {
                    SendTimeout = ConnectionTimeout,
                    ReceiveTimeout = ConnectionTimeout
                };
            return binding;
        }

        private Binding CreateTCPBinding()
        {
            Logger.Debug("Creating TCP binding");

            var binding = new NetTcpRelayBinding(EndToEndSecurityMode.Transport, RelayClientAuthenticationType.RelayAccessToken) { SendTimeout = ConnectionTimeout};
            // Relayed mode sends all traffic through the relay rather than upgrading to a direct
            // connection.
            binding.ConnectionMode = TcpRelayConnectionMode.Relayed;
            binding.ReceiveTimeout = ConnectionTimeout;

            return binding;
        }
    }
}
