/*
 * Builds a client proxy of contract T for an on-premise service reached through an Azure Service
 * Bus relay. Create validates the address, picks the primary or fallback relay from the host name
 * prefix, and passes both to CreateServiceBusChannelFactory. That method fetches a shared access
 * signature token for the chosen relay through GetToken and picks a binding from the URI scheme
 * through CreateBinding. Each call builds a new ChannelFactory, so no state is kept between calls
 * apart from the injected token service.
 */
using System;
using System.IdentityModel.Selectors;
using Microsoft.ServiceBus;
using System.ServiceModel;
using System.ServiceModel.Description;
using System.ServiceModel.Channels;
using Rallavik.Online.Infrastructure.Azure.SAS;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.Infrastructure.Azure.ServiceBus
{
	public class OnPremiseChannelFactory<T> : IOnPremiseChannelFactory<T>
	{
		readonly IServiceBusRelayTokenService _serviceBusRelayService;

		public OnPremiseChannelFactory(IServiceBusRelayTokenService serviceBusRelayService)
		{
			_serviceBusRelayService = serviceBusRelayService;
		}

		public T Create(OnPremiseAddress address)
		{
		    // Validation failures and the unsupported-host case below throw before the try block,
		    // so they reach the caller unwrapped. Only failures while building the factory or
		    // channel are wrapped in CoreException.
		    if (address == null || address.Uri == null)
		    {
		        throw new CoreException("No desktop client endpoint address specified.");
		    }
            if (address.Uri.Host.IsNullOrWhiteSpace())
		    {
		        throw new CoreException("No desktop client endpoint address host specified.");
		    }

		    var serviceBusRelayType = ServiceBusRelayType.Primary;
            // The fallback prefix is tested first, so a host that matches both namespace prefixes
            // is treated as fallback. A host that matches neither is rejected.
            if (address.Uri.Host != null && address.Uri.Host.StartsWith(SASPublicConfig.FallbackServiceBusNamespace))
            {
                serviceBusRelayType = ServiceBusRelayType.Fallback;
            }
            else if (address.Uri.Host != null && address.Uri.Host.StartsWith(SASPublicConfig.PrimaryServiceBusNamespace))
            {
                serviceBusRelayType = ServiceBusRelayType.Primary;
            }
		    else
		    {
		        throw new NotSupportedException("Unsupported service bus relay for address: " + address.Uri);
		    }

		    try
		    {
                var channelFactory = CreateServiceBusChannelFactory(address.Uri, serviceBusRelayType);
                return channelFactory.CreateChannel();
		    }
		    catch (Exception ex)
		    {
		        throw new CoreException("Could not connect to: " + address.Uri, ex);
		    }
		}

	    private ChannelFactory<T> CreateServiceBusChannelFactory(Uri endpointUri, ServiceBusRelayType relayType)
        {
            // ConnectivityMode is a process-wide setting on ServiceBusEnvironment. It is also
            // written by OpenServer in the server class, and whichever call runs last decides the
            // mode.
            ServiceBusEnvironment.SystemConnectivity.Mode = ConnectivityMode.AutoDetect;
            
            var token = GetToken(endpointUri, relayType);

			// The token provider is attached as an endpoint behavior, so the relay client has the
			// signature when the channel connects.
			var transportClientEndpointBehavior = new TransportClientEndpointBehavior { TokenProvider = TokenProvider.CreateSharedAccessSignatureTokenProvider(token) };

			var cf = new ChannelFactory<T>(CreateBinding(endpointUri));
			cf.Endpoint.Behaviors.Add(transportClientEndpointBehavior);
            cf.Endpoint.Address = new EndpointAddress(endpointUri);

            return cf;
	    }

	    private string GetToken(Uri endpointUri, ServiceBusRelayType relayType)
	    {
	        switch (relayType)
	        {
                case ServiceBusRelayType.Primary:
	                return _serviceBusRelayService.GetSharedAccessSignatureTokenForPrimaryRelayAddress(endpointUri.ToString());
                case ServiceBusRelayType.Fallback:
	                return _serviceBusRelayService.GetSharedAccessSignatureTokenForFallbackRelayAddress(endpointUri.ToString());
	            default:
	                throw new NotSupportedException("The only choices are Primary and Fallback");
	        }
	    }

	    private Binding CreateBinding(Uri endpointUri)
		{
		   // Only the exact scheme "https" selects the HTTP relay binding. Any other scheme, such
		   // as "sb" from ServiceBusRelayAddressService, gets the TCP relay binding.
		   if (endpointUri.Scheme != "https")
                return CreateTcpBinding();

		    return CreateWebsocketBinding();
		}

	    private Binding CreateTcpBinding()
	    {
	        ServiceBusEnvironment.SystemConnectivity.Mode = ConnectivityMode.AutoDetect;

	        var binding = new NetTcpRelayBinding(EndToEndSecurityMode.Transport, RelayClientAuthenticationType.RelayAccessToken)
            {
	            SendTimeout = new TimeSpan(0, 5, 0),
	            ReliableSession = { Enabled = false },
	        };
	        // 6553500 bytes is about 6.25 MB, and larger incoming messages are rejected by the
	        // channel.
	        binding.MaxReceivedMessageSize = 6553500L;
	        return binding;
	    }

	    private Binding CreateWebsocketBinding()
	    {
	        ServiceBusEnvironment.SystemConnectivity.Mode = ConnectivityMode.AutoDetect;

	        var binding = new WS2007HttpRelayBinding(EndToEndSecurityMode.Transport, RelayClientAuthenticationType.RelayAccessToken)
	        {
	            SendTimeout = new TimeSpan(0, 5, 0),
	        };
            // Reliable sessions are off and the send timeout is five minutes, matching the TCP
            // binding, so the two transports differ only in channel type.
            binding.ReliableSession.Enabled = false;
	        binding.MaxReceivedMessageSize = 6553500L;
	        return binding;
	    }
	}
}
