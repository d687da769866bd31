using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Rallavik.Online.Infrastructure.Messaging;

namespace Rallavik.Online.OnlineBooking.ServiceContracts;

/// <summary>
/// Lists the command types of this assembly (every concrete IRequest and IResponse) as known types of
/// IOnlineBookingService, so that they can travel as IRequest and IResponse.
/// </summary>
public static class KnownCommandTypeHelper
{
    private static readonly Lazy<Type[]> KnownCommands = new(() =>
        typeof(KnownCommandTypeHelper).Assembly.GetTypes()
            .Where(t => !t.IsAbstract && !t.IsInterface && !t.ContainsGenericParameters)
            .Where(t => typeof(IRequest).IsAssignableFrom(t) || typeof(IResponse).IsAssignableFrom(t))
            .ToArray());

    public static IEnumerable<Type> GetKnownCommands(ICustomAttributeProvider provider) => KnownCommands.Value;
}
