/*
 * Hosts a WCF service of type TService under contract TContract on an Azure Service Bus relay so
 * calls can reach the on-premise side, and keeps its shared access signature token fresh. Start
 * calls OpenServer, which reads Endpoint and UseHttpsChannels to build the token behavior and
 * binding, opens a ServiceHost, then enables a per-instance timer. The timer's callback fetches a
 * new token and swaps it into every endpoint. Stop and failed starts go through EnsureClosed,
 * which shuts the status monitor, disables the timer and closes or aborts the host. Endpoint and
 * UseHttpsChannels must be set before Start.
 */
using Rallavik.Online.Infrastructure.Azure.SAS;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Diagnostics;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;
using System;
using System.IdentityModel.Tokens;
using System.Net.NetworkInformation;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.Threading;
using BELSAVEL.DesktopApplication.Configuration;
using Microsoft.ServiceBus;
using Rallavik.Online.Infrastructure.Azure.ServiceBus.Diagnostics;
using Enum = System.Enum;

namespace Rallavik.Online.Infrastructure.Azure.ServiceBus
{
    public class OnPremiseServerBase<TService, TContract>
    {
        private static readonly Logging.ILog Logger = Logging.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
        private ServiceHost _host;
        private readonly IServiceBusAuthenticationService _serviceBusAuthenticationService;
        /// <summary>
        /// One timer per instance. Its callback refreshes this instance's host.
        /// </summary>
        private Timer _tokenRefreshTimer;
        /// <summary>
        /// The timer is created lazily on first access, with the refresh interval as both due time
        /// and period. Every later access returns the same timer, including the one in
        /// EnsureClosed, which may create it only to disable it.
        /// </summary>
        private Timer TokenRefreshTimer => _tokenRefreshTimer
            ?? (_tokenRefreshTimer = new Timer(RefreshServiceBusAuthToken, null,
                    OpusDesktopAppConfiguration.RefreshTokenInterval,
                    OpusDesktopAppConfiguration.RefreshTokenInterval));

        public OnPremiseServerBase(IServiceBusAuthenticationService serviceBusAuthenticationService)
        {
            _serviceBusAuthenticationService = serviceBusAuthenticationService;
        }

        public OnPremiseAddress Endpoint { get; set; }
        public bool UseHttpsChannels { get; set; }
        protected ConnectionStatusMonitor StatusMonitor { get; private set; }

        public virtual void Stop()
        {
            if (_host != null)
            {
                try
                {
                    EnsureClosed(_host);
                }
                catch (Exception ex)
                {
                    Logger.Error("Stopping OnPremise Server", ex);
                }
                finally
                {
                    _host = null;
                }
            }
        }

        /// <summary>
        /// Returns true when the host opened and false on a handled failure. A token failure of
        /// type SecurityTokenException is rethrown instead.
        /// </summary>
        public virtual bool Start(bool enableReconnect = true)
        {
            Logger.Debug("Starting client endpoint server...");
            return OpenServer();
        }

        private bool OpenServer()
        {
            Logger.Debug(string.Format("Starting OnPremise Server. Server will listen to {0}", Endpoint?.Uri));
            Helpers.EnvironmentHelper.LogCurrentEnvironment();
            try
            {
                var transportClientEndpointBehavior = GetServiceBusEndpointBehavior(Endpoint.Uri);
                var binding = CreateBinding();
                // This is set after the token fetch and before the host is built, so the listener
                // uses HTTPS connectivity when UseHttpsChannels is set and HTTP otherwise. The
                // setting is process-wide.
                ServiceBusEnvironment.SystemConnectivity.Mode = ServiceBusConnectivityMode;

                _host = new ServiceHost(typeof(TService), Endpoint.Uri);
                // The same URI serves as both endpoint address and listen URI, so the relay
                // listener registers exactly at Endpoint.Uri.
                _host.AddServiceEndpoint(typeof(TContract), binding, Endpoint.Uri, Endpoint.Uri);

                // Private discovery keeps the endpoint out of the namespace's public service
                // registry.
                var serviceRegistrySettings = new ServiceRegistrySettings(DiscoveryType.Private);
                var connStatusBehavior = new ConnectionStatusBehavior();

                // Each endpoint gets the same three behavior instances. RefreshServiceBusAuthToken
                // later relies on finding the TransportClientEndpointBehavior added here.
                foreach (var endpoint in _host.Description.Endpoints)
                {
                    endpoint.Behaviors.Add(connStatusBehavior);
                    endpoint.Behaviors.Add(serviceRegistrySettings);
                    endpoint.Behaviors.Add(transportClientEndpointBehavior);
                }

                // The timer is enabled only after Open succeeds, so a host that fails to open
                // never triggers a refresh. Change restarts the countdown from now on every
                // successful start.
                _host.Open();
                
                //Start the timer
                TokenRefreshTimer.Change(OpusDesktopAppConfiguration.RefreshTokenInterval, OpusDesktopAppConfiguration.RefreshTokenInterval);

                foreach (var endpoint in _host.Description.Endpoints)
                {
                    endpoint.Behaviors.Find<ConnectionStatusBehavior>();
                }

                // A new monitor is created on each successful start, and EnsureClosed shuts down
                // whichever one is current.
                StatusMonitor = new ConnectionStatusMonitor(_host);
                return true;
            }
            catch (SecurityTokenException ex)
            {
                // Token failures propagate to the caller of Start instead of turning into a false
                // result.
                Logger.Debug(@"Access denied", ex);
                throw;
            }
            catch (Exception ex)
            {
                Logger.Debug(@"Unable to start OnPremise server", ex);

                // Any other failure, including a null Endpoint, lands here. The partly built host
                // is closed and cleared so a later Start begins from scratch.
                if (_host != null)
                {
                    EnsureClosed(_host);
                    _host = null;
                }
            }

            return false;
        }

        private void EnsureClosed(ServiceHost host)
        {
            StatusMonitor?.Shutdown();
            // Passing -1 for both due time and period disables the timer without disposing it, so
            // OpenServer can enable it again.
            TokenRefreshTimer.Change(-1, -1);

            Logger.Debug("Host state: " + host.State.GetName() + ". Closing");

            // A Created, Opening or Opened host is closed gracefully within the configured
            // timeout, and a Faulted one is aborted. Closing and Closed hosts are left alone.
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

        private void RefreshServiceBusAuthToken(object _)
        {
            try
            {
                // This runs on a thread-pool thread. A stopped server has a null host, so the
                // callback then does nothing.
                if (_host == null) return;

                var newSharedAccessToken = _serviceBusAuthenticationService.GetServiceBusAuthenticateToken(Endpoint.Uri);
                var newTokenProvider = TokenProvider.CreateSharedAccessSignatureTokenProvider(newSharedAccessToken);

                foreach (var endpoint in _host.Description.Endpoints)
                {
                    // Each endpoint received a TransportClientEndpointBehavior in OpenServer, so
                    // Find returns it here. The new provider is assigned while the host stays
                    // open.
                    endpoint.Behaviors.Find<TransportClientEndpointBehavior>().TokenProvider = newTokenProvider;
                }

                var parsedSharedAccessToken = new ParsedSharedAccessSignatureToken(newSharedAccessToken);
                Logger.Info(@"Service bus authentication token successfully refreshed. Details: " + parsedSharedAccessToken);
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed, so the timer keeps firing and the next interval
                // tries again.
                Logger.Info(@"Unable to refresh service bus authentication token: " + ex);
            }
        }

        private TransportClientEndpointBehavior GetServiceBusEndpointBehavior(Uri serviceUri)
        {
            var token = _serviceBusAuthenticationService.GetServiceBusAuthenticateToken(serviceUri);
            var behavior = new TransportClientEndpointBehavior { TokenProvider = TokenProvider.CreateSharedAccessSignatureTokenProvider(token) };
            return behavior;
        }

        /// <summary>
        /// The mode is chosen to match the binding: Https goes with the WS2007 HTTP relay binding,
        /// Http with the TCP relay binding.
        /// </summary>
        private ConnectivityMode ServiceBusConnectivityMode => UseHttpsChannels ? ConnectivityMode.Https : ConnectivityMode.Http;

        private Binding CreateBinding()
        {
            return UseHttpsChannels ? CreateHttpsBinding() : CreateTCPBinding();
        }

        private Binding CreateHttpsBinding()
        {
            Logger.Debug("Creating https binding");
            // Send and receive timeouts are one minute here, shorter than the five minutes the
            // client-side factory uses.
            return new WS2007HttpRelayBinding(EndToEndSecurityMode.Transport, RelayClientAuthenticationType.RelayAccessToken)
            {
                SendTimeout = TimeSpan.FromMinutes(1),
                ReceiveTimeout = TimeSpan.FromMinutes(1),
            };
        }

        private Binding CreateTCPBinding()
        {
            Logger.Debug("Creating TCP binding");
            var binding = new NetTcpRelayBinding(EndToEndSecurityMode.Transport, RelayClientAuthenticationType.RelayAccessToken)
            {
                SendTimeout = TimeSpan.FromMinutes(1)
            };
            // Relayed mode routes all traffic through the relay rather than attempting a direct
            // connection.
            binding.ConnectionMode = TcpRelayConnectionMode.Relayed;
            binding.ReceiveTimeout = TimeSpan.FromMinutes(1);
            return binding;
        }
    }
}
