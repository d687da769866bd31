using System.Windows;
using System.Windows.Controls;
using Microsoft.Practices.Unity;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Prism.Regions;
using Prism.Modularity;
using System;
using Rallavik.Online.OnlineBooking.Backend.Client.Module;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service;

namespace Rallavik.Online.OnlineBooking.Backend.Client.GUI
{
    public class Bootstrapper : Prism.Unity.UnityBootstrapper
    {
        public Bootstrapper()
        {
            // The edition service is created here, before the container exists, because
            // CreateModuleCatalog reads its Mode during bootstrapping, before any Unity
            // registration could supply it.
            editionService = new EditionService();
        }

        /// <summary>
        /// Creates the shell or main window of the application.
        /// </summary>
        /// <returns>
        /// The shell of the application.
        /// </returns>
        protected override DependencyObject CreateShell()
        {
            // Resolving through the container lets Unity inject the shell's dependencies.
            var shell = Container.Resolve<Shell>();

            // Setting MainWindow before Show makes the shell the window whose closing ends the
            // application under the default shutdown mode.
            Application.Current.MainWindow = shell;

            Application.Current.MainWindow.Show();

            return shell;
        }

        /// <summary>
        /// Initializes the shell.
        /// </summary>
        [STAThread]
        protected override void InitializeShell()
        {
            base.InitializeShell();
        }

        /// <summary>
        /// Configures the <see cref="IModuleCatalog"/> used by Prism.
        /// </summary>
        protected override void ConfigureModuleCatalog()
        {
        }

        /// <summary>
        /// Configures the default region adapter mappings to use in the application, in order
        /// to adapt UI controls defined in XAML to use a region and register it automatically.
        /// </summary>
        /// <returns>The <see cref="RegionAdapterMappings"/> instance containing all the mappings.</returns>
        protected override RegionAdapterMappings ConfigureRegionAdapterMappings()
        {
            RegionAdapterMappings regionAdapterMappings = base.ConfigureRegionAdapterMappings();
            // Prism has no built-in adapter for StackPanel, so without this mapping a StackPanel
            // declared as a region in XAML would not be registered.
            regionAdapterMappings.RegisterMapping(typeof(StackPanel), Container.Resolve<StackPanelRegionAdapter>());

            return regionAdapterMappings;
        }

        protected override IModuleCatalog CreateModuleCatalog()
        {
            var moduleCatalog = new ModuleCatalog();

            // The service module is catalogued only in the two modes with a local back-end, and
            // always OnDemand, so it is never loaded at start-up and must be requested through the
            // module manager before use.
            switch (editionService.Mode)
            {
                case EditionMode.LocalPosLocalBck:
                {
                    moduleCatalog.AddModule(typeof(ModuleService), InitializationMode.OnDemand);
                    moduleCatalog.AddModule(typeof(RallavikOnlineClientModule));
                    break;
                }
                case EditionMode.LocalPosRemoteBck:
                {
                    moduleCatalog.AddModule(typeof(RallavikOnlineClientModule));
                    break;
                }
                case EditionMode.RemotePosLocalBck:
                {
                    moduleCatalog.AddModule(typeof(ModuleService), InitializationMode.OnDemand);
                    moduleCatalog.AddModule(typeof(RallavikOnlineClientModule));
                    break;
                }
                case EditionMode.RemotePosRemoteBck:
                {
                    moduleCatalog.AddModule(typeof(RallavikOnlineClientModule));
                    break;
                }
                // An unrecognised mode yields an empty catalog, so neither module loads and the
                // shell shows without the booking module.
                default:
                {
                    Console.WriteLine("Default case");
                    break;
                }
            }
            return moduleCatalog;
        }
        
        private EditionService editionService;
    }
}
