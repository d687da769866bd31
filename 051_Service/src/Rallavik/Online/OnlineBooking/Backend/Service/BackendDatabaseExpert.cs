using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Azure;
using Rallavik.Online.OnlineBooking.Backend.Handlers;
using Rallavik.Online.OnlineBooking.Backend.Schedulers;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.ServiceContracts;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Text;
using BELSAVEL.DesktopApplication.Configuration;

namespace Rallavik.Online.OnlineBooking.Backend.Service
{
    /// <summary>
    /// This class launches the backend database expert that enables central management of data synchronization (within allocated time interval), authentication of client, and dispatch of incoming service calls to appropriate database instances.
    /// </summary>
    public class BackendDatabaseExpert
    {
        /// <summary>
        /// Shared by all instances; tagged with this class as the logger name.
        /// </summary>
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod()!.DeclaringType!);
        private readonly AuthenticationHandler _authenticationHandler;
        private readonly ISynchronizeScheduler _scheduler;
        private readonly ObservableCollection<IRallavikDatabaseService> _databases;
        private readonly OnPremiseServer<OnlineBookingService, IOnlineBookingService> _onPremiseServer;
        private string _configurationPath;

        /// <summary>
        /// Constructor for the backend database expert.
        /// </summary>
        /// <param name="accountService">Enables calls to AccountService</param>
        /// <param name="authenticationHandler">Handles client authentication on incoming service calls. Needed to know if there's a valid certificate for communicating with the service-bus</param>
        /// <param name="serviceBusAuthenticationService">Handles authentication against the service bus</param>
        /// <param name="runOnce">Set to true if backend should perform run and terminate operations (single ping to sync database operations)</param>
        /// <param name="monthsAheadToSync">How many months ahead to synchronize data</param>
        public BackendDatabaseExpert(IAccountService accountService, AuthenticationHandler authenticationHandler, IServiceBusAuthenticationService serviceBusAuthenticationService, bool runOnce, uint monthsAheadToSync)
        {
            _authenticationHandler = authenticationHandler;
            _databases = new ObservableCollection<IRallavikDatabaseService>();

            // Never replace _databases with a new collection; the handler would keep the old one
            // and miss every later change.
            this.DatabaseCollectionHandler = new DatabaseCollectionHandler(_databases); //The handler is bound to _databases, so we only need to modify _databases when databases needs to be added or removed

            // The scheduler and the on-premise server both get the handler created above, so it
            // must be assigned before these two lines.
            _scheduler = new SynchronizeScheduler(DatabaseCollectionHandler, accountService, monthsAheadToSync, runOnce);
            _onPremiseServer = new OnPremiseServer<OnlineBookingService, IOnlineBookingService>(this.DatabaseCollectionHandler, _authenticationHandler, serviceBusAuthenticationService);
        }

        #region Properties
        /// <summary>
        /// Handles the databases managed by the backend service
        /// </summary>
        public DatabaseCollectionHandler DatabaseCollectionHandler { get; }
        #endregion Properties

        #region Methods
        /// <summary>
        /// Apply changes from the changed configuration file
        /// </summary>
        /// <param name="fileChanged">Configuration file where there has been changed something</param>
        public void ConfigurationChanged(string fileChanged)
        {
            // Failures are logged and swallowed so a bad edit cannot stop the service.
            // Certificates are applied before databases, so if the database step throws, the
            // certificate change has already taken effect.
            try
            {
                var configurationHandler = new ConfigurationHandler();
                configurationHandler.LoadConfiguration(fileChanged);

                //Apply changes from the configuration file
                ApplyCertificateConfigurationChanges(configurationHandler.ServiceConfiguration);
                this.DatabaseCollectionHandler.ApplyDatabaseConfigurationChanges(configurationHandler.ServiceConfiguration);
            }
            catch (Exception e)
            {
                Logger.Error("An error occured while updating the configuration.", e);
            }
        }
        
        private void ApplyCertificateConfigurationChanges(ServiceConfigSection serviceConfiguration)
        {
            Logger.Info("Handling certificate changes in the configuration");
            // On an empty certificates section RefreshCertificates gets an empty array. Cast
            // throws InvalidCastException if an entry is not a CertificateConfiguration.
            _authenticationHandler.RefreshCertificates(serviceConfiguration.Certificates.Cast<CertificateConfiguration>().ToArray());
        }
        
        /// <summary>Main method for initializing the backend database expert. Is called when service starts up</summary>
        /// <param name="configurationPath">Path to the configuration file to load</param>
        public void Initialize(string configurationPath)
        {
            // Kept because StartDataSynchronization reads the file again from this path.
            // Initialize must run first, or that load gets a null path.
            _configurationPath = configurationPath;
            var serviceConfigHandler = new ConfigurationHandler();
            serviceConfigHandler.LoadConfiguration(configurationPath);
            // Only certificates are applied here; databases are applied later by
            // StartDataSynchronization.
            ApplyCertificateConfigurationChanges(serviceConfigHandler.ServiceConfiguration);

            var useHttps = serviceConfigHandler.AppSettings["UseHttpsFallback"];
            // A missing key leaves UseHttpsChannels at its default. bool.TryParse accepts only
            // "true" or "false" (any case), so a value such as "yes" or "1" yields false and turns
            // the HTTPS channels off.
            if (useHttps != null)
            {
                bool.TryParse(useHttps.Value, out var useHttpsFallback);
                _onPremiseServer.UseHttpsChannels = useHttpsFallback;
            }
        }

        /// <summary>
        /// Loads the configuration and applies the configured databases, which starts their synchronization
        /// </summary>
        public void StartDataSynchronization()
        {
            Logger.Info("Starting OnPremise server...");

            // Read from disk again rather than reused from Initialize, so edits made between the
            // two calls are included.
            ConfigurationHandler serviceConfigHandler = new ConfigurationHandler();
            serviceConfigHandler.LoadConfiguration(_configurationPath);
            
            Logger.Info("Run database synchronization...");
            this.DatabaseCollectionHandler.ApplyDatabaseConfigurationChanges(serviceConfigHandler.ServiceConfiguration);
        }

        /// <summary>
        /// Fetches database versions from all databases
        /// </summary>
        /// <returns>A collection of database versions</returns>
        private IEnumerable<Version> GetDatabaseVersions()
        {
            List<Version> dbVersions = new List<Version>();
            // A database added or removed while this loop runs makes the enumerator throw
            // InvalidOperationException.
            foreach (var db in _databases)
            {
                // One entry per database, in collection order; with no databases the result is
                // empty.
                dbVersions.Add(db.GetRallavikDatabaseVersion());
            }

            return dbVersions;
        }

        internal void CheckDatabaseVersions()
        {
            var dbVersions = GetDatabaseVersions();

            var outdatedMessageBuilder = new StringBuilder();

            var outDatedVersions = dbVersions.Where(v => v.Major < MinimumRallavikDatabaseVersion.MinimumMajorVersion || v.Build < MinimumRallavikDatabaseVersion.MinimumServiceRunUpdate);
        }

        /// <summary>
        /// Starts the backend database expert
        /// </summary>
        /// <param name="enableReconnect">Set to true to allow reconnect of the control channel </param>
        public void StartServer(bool enableReconnect = true)
        {
            Logger.Info("Starting Rallavik Online backend service");

            //Opening listener for service requests
            if (!_onPremiseServer.Start(enableReconnect))
            {
                Logger.Warn("Could not start Rallavik Online backend service.");
                throw new CoreException("Could not start Rallavik Online backend service.");
            }
        }

        /// <summary>
        /// Stops the service
        /// </summary>
        public void StopServer()
        {
            Logger.Info("Stopping Rallavik Online backend service.");

            _scheduler?.Dispose();

            _onPremiseServer.Stop();
            
            Logger.Info("Rallavik Online backend service has stopped.");
        }

        /// <summary>
        /// Disposes scheduler
        /// </summary>
        internal void Dispose()
        {
            // Disposes the scheduler only; the on-premise server is not stopped here.
            _scheduler.Dispose();
        }
        #endregion Methods
    }
}
