/*
 * A read-only flag telling callers whether selectable integration is enabled.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Services
{
    public interface ISelectableIntegrationService
    {
        bool SelectableIntegrationEnabled { get; }
    }
}
