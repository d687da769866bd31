/*
 * A Prism view model that offers two commands, and both switch the "MainRegion" region to the
 * account activation view. They differ only in which flag they set on the shared application mode
 * object before navigating. Each command is created on first use and then cached. Its work is
 * marshalled onto the dispatcher captured when the view model was built.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    using System;
    using System.Windows;
    using System.Windows.Input;
    using System.Windows.Threading;

    using Prism.Regions;

    using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
    using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
    using Rallavik.Online.OnlineBooking.Backend.Client.Module.Views;

    public class WelcomeActivateViewModel
    {
        private readonly IRegionManager _regionManager;

        private ICommand _acctivateAccountCommand;

        private ICommand _testAccountCommand;

        private IApplicationMode _applicationMode;

        private readonly Dispatcher dispatcher;

        public WelcomeActivateViewModel(IApplicationMode applicationmode, IRegionManager regionManager)
        {
            if (regionManager == null)
            {
                throw new ArgumentNullException("regionManager");
            }

            this._regionManager = regionManager;
            this._applicationMode = applicationmode;
           
            // CurrentDispatcher returns the dispatcher of the constructing thread, so the later
            // Invoke calls run on whichever thread built this view model.
            this.dispatcher = Dispatcher.CurrentDispatcher;
        }

        public ICommand ActivateAccountCommand
        {
            get
            {
                // The command is built on the first read and cached, so every binding gets the
                // same instance.
                return this._acctivateAccountCommand ?? (this._acctivateAccountCommand =
                    new AsyncDelegateCommand(() =>
                    {
                        this.ActivateAccountExecute();
                    }));
            }
        }

        public ICommand TestAccountCommand
        {
            get
            {
                return this._testAccountCommand ?? (this._testAccountCommand =
                    new AsyncDelegateCommand(() =>
                    {
                        this.TestAccountExecute();
                    }));
            }
        }
            
        private void TestAccountExecute()
        {
            // Invoke runs this block synchronously on the captured dispatcher's thread, whatever
            // thread the command body runs on.
            this.dispatcher.Invoke(new System.Action(() =>
            {
                this._applicationMode.IsCheckAccount = true;
                // Both commands navigate to the same view by its full type name, so the flag set
                // just before is the only thing that tells the two cases apart.
                this._regionManager.Regions["MainRegion"].RequestNavigate(typeof(AccountActivateView).FullName);
            }));
        }

        private void ActivateAccountExecute()
        {
            this.dispatcher.Invoke(new System.Action(() =>
            {
                // Only this flag is set here, and IsCheckAccount keeps whatever value it already
                // had.
                this._applicationMode.IsActivateAccount = true;
                this._regionManager.Regions["MainRegion"].RequestNavigate(typeof(AccountActivateView).FullName);
            }));
        }
    }
}
