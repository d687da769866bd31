using System.Windows.Input;
using Prism.Regions;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    /// <summary>
    /// View model of the navigation view (NavigationRegion, shown once the account is found): opens the module's
    /// screens in MainRegion under the names the module registers them with (their full type names), as 047's
    /// ServiceNavigationViewModel opens the service screen.
    /// </summary>
    public class NavigationViewModel
    {
        private readonly IRegionManager _regionManager;

        public NavigationViewModel(IRegionManager regionManager)
        {
            _regionManager = regionManager;
        }

        public ICommand NavigateCommand => new RelayCommand(view => _regionManager.Regions["MainRegion"].RequestNavigate((string)view));
    }
}
