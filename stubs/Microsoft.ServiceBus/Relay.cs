// Stand-in for the Azure Service Bus relay (Microsoft.ServiceBus from WindowsAzure.ServiceBus, not served).
// There is no cloud relay here: service URIs are made under a local base address (appSetting
// "ServiceBusRelayBaseAddress", default http://localhost:9350/), the relay bindings are plain HTTP bindings,
// so a ServiceHost given these bindings listens on this machine. Tokens are kept but not checked.
using System;
using System.Collections.ObjectModel;
using System.Configuration;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.ServiceModel.Dispatcher;

namespace Microsoft.ServiceBus
{
    public enum ConnectivityMode { Tcp, Http, AutoDetect, Https }

    public enum EndToEndSecurityMode { None, Transport, Message, TransportWithMessageCredential }

    public enum RelayClientAuthenticationType { RelayAccessToken, None }

    public enum TcpRelayConnectionMode { Relayed, Hybrid }

    public enum DiscoveryType { Public, Private }

    public class ConnectivitySettings
    {
        public ConnectivityMode Mode { get; set; } = ConnectivityMode.AutoDetect;
    }

    public static class ServiceBusEnvironment
    {
        public static ConnectivitySettings SystemConnectivity { get; } = new ConnectivitySettings();

        private static string BaseAddress
        {
            get
            {
                var address = ConfigurationManager.AppSettings["ServiceBusRelayBaseAddress"];
                if (string.IsNullOrEmpty(address)) address = "http://localhost:9350/";
                return address.EndsWith("/") ? address : address + "/";
            }
        }

        /// <summary>The local address standing in for "scheme://namespace.servicebus.windows.net/servicePath".</summary>
        public static Uri CreateServiceUri(string scheme, string serviceNamespace, string servicePath)
        {
            var path = (servicePath ?? string.Empty).TrimStart('/');
            return new Uri(BaseAddress + Uri.EscapeDataString(serviceNamespace ?? string.Empty) + "/" + path);
        }

        /// <summary>The local address standing in for the namespace's access control service
        /// ("https://namespace-sb.accesscontrol.windows.net/").</summary>
        public static Uri CreateAccessControlUri(string serviceNamespace)
        {
            return new Uri(BaseAddress + Uri.EscapeDataString((serviceNamespace ?? string.Empty) + "-sb") + "/accesscontrol/");
        }
    }

    public abstract class TokenProvider
    {
        public static TokenProvider CreateSharedAccessSignatureTokenProvider(string sharedAccessSignature) =>
            new SharedAccessSignatureTokenProvider(sharedAccessSignature);
    }

    public class SharedAccessSignatureTokenProvider : TokenProvider
    {
        public SharedAccessSignatureTokenProvider(string sharedAccessSignature)
        {
            SharedAccessSignature = sharedAccessSignature;
        }

        public string SharedAccessSignature { get; }
    }

    /// <summary>The relay's TCP binding; here a plain HTTP binding on the local address.</summary>
    public class NetTcpRelayBinding : BasicHttpBinding
    {
        public NetTcpRelayBinding(EndToEndSecurityMode securityMode, RelayClientAuthenticationType relayClientAuthenticationType)
            : base(BasicHttpSecurityMode.None)
        {
        }

        public TcpRelayConnectionMode ConnectionMode { get; set; }

        /// <summary>Reliable sessions of the relay binding; the plain HTTP binding has none, so Enabled is only kept.</summary>
        public OptionalReliableSession ReliableSession { get; } = new OptionalReliableSession();
    }

    /// <summary>The relay's WS-HTTP binding; here a plain HTTP binding on the local address.</summary>
    public class WS2007HttpRelayBinding : BasicHttpBinding
    {
        public WS2007HttpRelayBinding(EndToEndSecurityMode securityMode, RelayClientAuthenticationType relayClientAuthenticationType)
            : base(BasicHttpSecurityMode.None)
        {
        }

        /// <summary>Reliable sessions of the relay binding; the plain HTTP binding has none, so Enabled is only kept.</summary>
        public OptionalReliableSession ReliableSession { get; } = new OptionalReliableSession();
    }

    /// <summary>Base of the relay's endpoint behaviours: adds nothing to the channel stack.</summary>
    public abstract class RelayEndpointBehavior : IEndpointBehavior
    {
        public virtual void AddBindingParameters(ServiceEndpoint endpoint, BindingParameterCollection bindingParameters) { }
        public virtual void ApplyClientBehavior(ServiceEndpoint endpoint, ClientRuntime clientRuntime) { }
        public virtual void ApplyDispatchBehavior(ServiceEndpoint endpoint, EndpointDispatcher endpointDispatcher) { }
        public virtual void Validate(ServiceEndpoint endpoint) { }
    }

    /// <summary>Holds the token the endpoint authenticates to the relay with.</summary>
    public class TransportClientEndpointBehavior : RelayEndpointBehavior
    {
        public TransportClientEndpointBehavior()
        {
        }

        public TransportClientEndpointBehavior(TokenProvider tokenProvider)
        {
            TokenProvider = tokenProvider;
        }

        public TokenProvider TokenProvider { get; set; }
    }

    /// <summary>Whether the endpoint is listed in the namespace's service registry.</summary>
    public class ServiceRegistrySettings : RelayEndpointBehavior
    {
        public ServiceRegistrySettings(DiscoveryType discoveryType)
        {
            DiscoveryMode = discoveryType;
        }

        public DiscoveryType DiscoveryMode { get; set; }
    }

    public interface IConnectionStatus
    {
        bool IsOnline { get; }
        Exception LastError { get; }
        event EventHandler Connecting;
        event EventHandler Offline;
        event EventHandler Online;
    }

    /// <summary>Reports the listener's state: Online once its channel dispatcher is open, Offline when it closes or faults.</summary>
    public class ConnectionStatusBehavior : RelayEndpointBehavior, IConnectionStatus
    {
        public bool IsOnline { get; private set; }
        public Exception LastError { get; private set; }
        public event EventHandler Connecting;
        public event EventHandler Offline;
        public event EventHandler Online;

        public override void ApplyDispatchBehavior(ServiceEndpoint endpoint, EndpointDispatcher endpointDispatcher)
        {
            var dispatcher = endpointDispatcher.ChannelDispatcher;
            if (dispatcher == null) return;
            dispatcher.Opening += (s, e) => Connecting?.Invoke(this, EventArgs.Empty);
            dispatcher.Opened += (s, e) => { IsOnline = true; Online?.Invoke(this, EventArgs.Empty); };
            dispatcher.Closed += (s, e) => { IsOnline = false; Offline?.Invoke(this, EventArgs.Empty); };
            dispatcher.Faulted += (s, e) =>
            {
                IsOnline = false;
                LastError = new CommunicationException("The listener faulted.");
                Offline?.Invoke(this, EventArgs.Empty);
            };
        }
    }
}
