/*
 * WCF service contract exposing one Ping operation that returns a string.
 */
using System.ServiceModel;

namespace Rallavik.Online.OnlineBooking.ServiceContracts;

[ServiceContract]
public interface IClientPingChannel
{
    [OperationContract]
    string Ping();
}
