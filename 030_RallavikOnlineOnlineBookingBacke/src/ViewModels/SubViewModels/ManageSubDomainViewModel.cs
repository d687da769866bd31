using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels.SubViewModels
{
    /// <summary>
    /// View model of the subdomain screen (ManageSubDomainsView's DataContext, injected by Unity); the code calls no
    /// members of it.
    /// </summary>
    public class ManageSubDomainViewModel : ObservableObject
    {
    }
}
