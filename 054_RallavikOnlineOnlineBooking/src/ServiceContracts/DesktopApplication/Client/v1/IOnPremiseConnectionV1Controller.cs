/*
 * Controller contract that opens an on-premise connection from a request and closes it by address
 * alone.
 */
namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1
{
    using Rallavik.Online.Infrastructure;
    using Rallavik.Online.OnlineBooking.Messaging;

    public interface IOnPremiseConnectionV1Controller
    {
        bool Connect(OnPremiseConnectionRequest request);
        void Disconnect(OnPremiseAddress pAddress);
    }
}
