/*
 * Declares a contract that turns on-premise addresses into a list of service bus authentication
 * URIs paired with tokens.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.Online.Infrastructure.Authentication
{
    public interface IServiceBusAuthenticationService
    {
        List<(Uri ServiceBusAuthenticateServiceUri, string Token)> GetServiceBusAuthenticateServiceUriTokenPairs
            (IEnumerable<OnPremiseAddress> serviceUris);
    }
}
