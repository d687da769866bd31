/*
 * Declares a server contract with a Start that reports success and a Stop.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Azure {
    /// <summary>
    /// Start can turn reconnection off; by default it is enabled.
    /// </summary>
    public interface IOnPremiseServer<TService, TContract> {
        bool Start(bool enableReconnect = true);
        void Stop();
    }
}
