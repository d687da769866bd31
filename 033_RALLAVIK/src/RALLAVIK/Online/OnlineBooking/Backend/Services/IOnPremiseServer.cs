/*
 * Declares a generic server whose Start takes enableReconnect, defaulting to true, and returns a
 * bool, and which also has Stop.
 */
using Rallavik.Online.Infrastructure.Logging;
using System.ServiceModel;
namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public interface IOnPremiseServer<TService, TContract>
    {
        bool Start(bool enableReconnect = true);
        void Stop();
    }
}
