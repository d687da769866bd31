/*
 * Sets up the booking client as a Prism module: RegisterTypes fills the container with navigable
 * views, repositories, services and a database context factory, and OnInitialized then uses them.
 * OnInitialized loads the configuration, puts a loading view in MainRegion, and starts a worker
 * thread that checks for an account. Back on the UI dispatcher, that check sends the user to the
 * welcome/activation view or to the navigation view. On the navigation path it also stores a
 * missing account number and, for Online and Custom editions, loads "ModuleService".
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Views;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Handlers;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Prism.Ioc;
using Prism.Modularity;
using Prism.Regions;
using ICertificateService = Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services.ICertificateService;
using CertificateService = Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services.CertificateService;
using ICertificateRepository = Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business.ICertificateRepository;
using CertificateRepository = Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business.CertificateRepository;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module
{
    public class RallavikOnlineClientModule : IModule
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// These fields are set in OnInitialized before the worker thread starts, and the thread
        /// and its dispatcher callback read them afterwards.
        /// </summary>
        private EditionService _editionService;
        private ConfigurationHandler _handler;
        private IModuleManager _moduleManager;
        private IContainerProvider _containerProvider;
        private IRegionManager _regionManager;

        public void OnInitialized(IContainerProvider containerProvider)
        {
            _editionService       = containerProvider.Resolve<EditionService>();
            _handler              = containerProvider.Resolve<ConfigurationHandler>();
            // The configuration must be loaded here, because CheckForValidAccount later reads
            // ServiceConfiguration from this same singleton handler.
            _handler.LoadConfiguration();
            _containerProvider    = containerProvider;
            _regionManager        = containerProvider.Resolve<IRegionManager>();
            _moduleManager        = containerProvider.Resolve<IModuleManager>();

            // Both views are attached to MainRegion, and the loading view is navigated to by its
            // full type name so it shows while the account check runs.
            _regionManager.RegisterViewWithRegion("MainRegion", () => containerProvider.Resolve<WelcomeActivateView>());
            _regionManager.RegisterViewWithRegion("MainRegion", () => containerProvider.Resolve<LoadingView>());
            _regionManager.Regions["MainRegion"].RequestNavigate(typeof(LoadingView).FullName);

            // The account lookup runs off the UI thread so the loading view is not blocked while
            // the repository is queried.
            var thread = new System.Threading.Thread(() =>
            {
                CheckForValidAccount();
            });

            // The worker is made single-threaded apartment, as WPF expects for threads that touch
            // UI; its error path shows a MessageBox from this thread.
            thread.SetApartmentState(System.Threading.ApartmentState.STA);
            thread.Start();
        }

        public void RegisterTypes(IContainerRegistry containerRegistry)
        {
            // Views are registered as object under their full type names, which is the key that
            // RequestNavigate calls use to resolve them.
            containerRegistry.Register<object, CertificateManagementView>(typeof(CertificateManagementView).FullName);
            containerRegistry.Register<object, ManageSubDomainsView>(typeof(ManageSubDomainsView).FullName);
            containerRegistry.Register<object, NavigationView>(typeof(NavigationView).FullName);
            containerRegistry.Register<object, DatabaseManagementView>(typeof(DatabaseManagementView).FullName);
            containerRegistry.Register<object, MyAccountView>(typeof(MyAccountView).FullName);
            containerRegistry.Register<object, AccountActivateView>(typeof(AccountActivateView).FullName);
            containerRegistry.Register<object, WelcomeActivateView>(typeof(WelcomeActivateView).FullName);
            containerRegistry.Register<object, ClinicApiPermissionView>(typeof(ClinicApiPermissionView).FullName);

            containerRegistry.RegisterScoped<IServiceRepository, ServiceRepository>();
            containerRegistry.RegisterScoped<IAccountService, AccountService>();
            containerRegistry.RegisterScoped<ISubDomainRepository, SubDomainRepository>();
            containerRegistry.RegisterScoped<IDatabaseConnectionService, DatabaseConnectionService>();
            containerRegistry.RegisterScoped<IDatabaseConnectionRepository, DatabaseConnectionRepository>();
            containerRegistry.RegisterScoped<ICertificateService, CertificateService>();
            containerRegistry.RegisterScoped<ICertificateRepository, CertificateRepository>();
            containerRegistry.RegisterScoped<IContactInformationRepository, ContactInformationRepository>();
            containerRegistry.RegisterScoped<IAuthenticationHandler, AuthenticationHandler>();
            containerRegistry.RegisterScoped<ISelectableIntegrationService, SelectableIntegrationService>();
            containerRegistry.RegisterScoped<IApplicationMode, ApplicationMode>();
            containerRegistry.RegisterScoped<IClinicApiPermissionService, ClinicApiPermissionService>();
            containerRegistry.RegisterScoped<PolicyClient>();

            containerRegistry.Register<IDialogService, ModalDialogService>();
            containerRegistry.Register<IAccountRepository, AccountRepository>();
            containerRegistry.Register<IOpusDatabaseRepository, OpusDatabaseRepository>();
            containerRegistry.Register<IArrivalRegistrationRepository, ArrivalRegistrationRepository>();
            // ConfigurationHandler is a singleton, so OnInitialized, CheckForValidAccount and the
            // IDbContext factory all share the one loaded configuration.
            containerRegistry.RegisterSingleton<ConfigurationHandler>();
            containerRegistry.RegisterSingleton<EditionService>();
            // Each IDbContext resolve reloads the configuration and uses the database whose
            // DatabaseName sorts first; with "Alpha" and "Beta" configured, the context connects
            // to "Alpha".
            containerRegistry.Register<IDbContext>(container =>
            {
                var configurationHandler = container.Resolve<ConfigurationHandler>();
                configurationHandler.LoadConfiguration();

                // If ServiceConfiguration is null, the null-conditional chain yields null, and so
                // does an empty Databases collection through FirstOrDefault.
                DatabaseConfiguration databaseConfiguration = configurationHandler.ServiceConfiguration?.Databases.Cast<DatabaseConfiguration>().OrderBy(x=>x.DatabaseName).FirstOrDefault();

                if (databaseConfiguration == null)
                {
                    // With no database configured, the context wraps a SqlConnection that has no
                    // connection string.
                    return new DbContext(new SqlConnection());
                }

                return new DbContext(new SqlConnection(databaseConfiguration.GetConnectionString().GetConnectionString())); 
            });
            containerRegistry.RegisterSingleton<IBackendAuthenticationService, BackendAuthenticationService>();
        }

        private void NavigateTo(string region, string view)
        {
            _regionManager.Regions[region].RequestNavigate(view);
        }

        /// <summary>
        /// The repository call happens on the worker thread, while all region navigation and
        /// configuration changes run through Dispatcher.Invoke on the UI thread. Any exception
        /// here, including one rethrown out of Invoke, shows its message and ends the process with
        /// exit code 1.
        /// </summary>
        private void CheckForValidAccount()
        {
            try
            {
                var checkAccountResults = CheckAccount();

                System.Windows.Application.Current.Dispatcher.Invoke(() =>
                {
                    // Having no certificates is enough to land on the welcome view, even when the
                    // account lookup succeeded.
                    if (_handler.ServiceConfiguration.Certificates.Count <= 0 || checkAccountResults == false)
                    {
                        NavigateTo("MainRegion", typeof(WelcomeActivateView).FullName);
                        return;
                    }

                    // An empty account number is filled from a second GetAccount call and saved in
                    // Full mode; if that call throws, the outer catch exits the application.
                    if (_handler.ServiceConfiguration.AccountNumber == Guid.Empty)
                    {
                        var account = _containerProvider.Resolve<IAccountRepository>().GetAccount();
                        _handler.ServiceConfiguration.AccountNumber = account.AccountID;
                        _handler.SaveConfiguration(ConfigurationSaveMode.Full);
                    }

                    NavigateTo("NavigationRegion", typeof(NavigationView).FullName);

                    //Only load the module service if this is a online/custom edition
                    switch (_editionService.Mode)
                    {
                        case EditionMode.Online:
                        case EditionMode.Custom:
                            _moduleManager.LoadModule("ModuleService");
                            break;
                        case EditionMode.Optimized:
                            break;
                    }
                });
            }
            catch (Exception ex)
            {
                System.Windows.MessageBox.Show(ex.Message, "Error");
                Environment.Exit(1);
            }
        }

        /// <summary>
        /// Returns true only when GetAccount returns a non-null account without throwing; an
        /// exception is logged and counted as no account.
        /// </summary>
        private bool CheckAccount()
        {
            Model.Account account = null;
            try
            {
                account = _containerProvider.Resolve<IAccountRepository>().GetAccount();
            }
            catch (Exception ex)
            {
                Logger.Error(ex, "CheckAccount");
            }
            return account != null;
        }
    }
}
