/*
 * Backend contract to open an on-premise connection, which reports success as a bool, and to close
 * one by address.
 */
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Messaging;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface IOnPremiseConnectionController
    {
        bool Connect(OnPremiseConnectionRequest request);

        void Disconnect(OnPremiseAddress pAddress);
    }
}
