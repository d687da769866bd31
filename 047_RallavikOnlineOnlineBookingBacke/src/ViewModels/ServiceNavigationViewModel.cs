/*
 * Supplies the command that navigates MainRegion to the view registered as ManageServiceView. The
 * command is built on first read and reused, and it can always run.
 */
using System;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Prism.Regions;
using System.Windows.Input;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.ViewModels
{
    public class ServiceNavigationViewModel
    {
        private readonly IRegionManager _regionManager;
        private ICommand _AccountActivateCommand;

        public ICommand AccountActivateCommand
        {
            get
            {
                // Caching keeps a single command instance across binding reads, unlike the
                // commands in ManageServiceViewModel.
                return _AccountActivateCommand ?? (_AccountActivateCommand =
                           new RelayCommand(AccountActivateExecute, CanAccountActivateExecute));
            }
        }

        public ServiceNavigationViewModel(IRegionManager regionManager)
        {
            if (regionManager == null)
            {
                // A missing region manager is rejected at construction rather than at the first
                // navigation.
                throw new ArgumentNullException(nameof(regionManager));
            }
            _regionManager = regionManager;
        }

        public bool CanAccountActivateExecute()
        {
            return true;
        }

        private void AccountActivateExecute()
        {
            this._regionManager.Regions["MainRegion"].RequestNavigate("ManageServiceView");
        }
    }
}
