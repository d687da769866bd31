/*
 * A Prism module that wires the service-management screens into the shell. Prism calls
 * RegisterTypes first. It registers services on the injected Unity container and registers
 * ManageServiceView under the name that navigation later requests. OnInitialized then puts
 * ServiceNavigation into NavigationRegion, resolved from the container when the region is filled.
 * Both constructor arguments are required, and a null one throws.
 */
using Prism.Ioc;
using Prism.Modularity;
using Prism.Regions;
using System;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.Views;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Unity;
using Unity.Lifetime;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Service
{
    public class ModuleService : IModule
    {
        private readonly IRegionManager _regionManager;
        private readonly IUnityContainer _container;

        public ModuleService(IUnityContainer container, IRegionManager regionManager)
        {
            if (container == null)
            {
                throw new ArgumentNullException(nameof(container));
            }
            if (regionManager == null)
            {
                throw new ArgumentNullException(nameof(regionManager));
            }

            _container = container;
            _regionManager = regionManager;
        }

        public void OnInitialized(IContainerProvider containerProvider)
        {
            _regionManager.RegisterViewWithRegion("NavigationRegion", () => _container.Resolve<ServiceNavigation>());
        }

        public void RegisterTypes(IContainerRegistry containerRegistry)
        {
            _container.RegisterType<IDialogService, ModalDialogService>(new TransientLifetimeManager());
            _container.RegisterType<IAccountRepository, AccountRepository>(new TransientLifetimeManager());
            // The string key must match the RequestNavigate target used in
            // ServiceNavigationViewModel, or navigation to this view finds nothing.
            _container.RegisterType<object, ManageServiceView>("ManageServiceView");
        }
    }
}
