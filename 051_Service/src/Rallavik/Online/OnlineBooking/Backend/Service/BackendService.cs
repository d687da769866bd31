/*
 * Hosts the backend as a Windows service or as a single run. Startup sets up authentication, looks
 * up the subdomain, creates BackendDatabaseExpert and drives it through Initialize, the version
 * checks, StartDataSynchronization and StartServer, reporting each phase through SyncStatus. In
 * service mode a failed startup is retried after ten seconds. After a successful start the
 * configuration file is watched, databases registered online are announced through GoOnline, and a
 * heartbeat pings every minute while a cache tracks outages. When HelseNorge booking sync is
 * enabled, database add and remove events schedule or cancel per-database jobs. OnStop undoes this
 * in order: heartbeat, jobs, going offline, then the server.
 */
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Caching;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Handlers;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.ServiceContracts;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Net;
using System.Reflection;
using System.ServiceProcess;
using System.Diagnostics;
using System.Threading;
using System.Threading.Tasks;
using Rallavik.Online.OnlineBooking.Backend.Azure;

namespace Rallavik.Online.OnlineBooking.Backend.Service
{
    /// <summary>
    /// This is the Rallavik Online backend service. Is started by the Windows service manager or OnlineBookingService.Wrapper
    /// </summary>
    public class BackendService : ServiceBase
    {
        private ConfigurationFileWatcher _configWatcher;
        private ConfigurationHandler _configHandler;
        /// <summary>
        /// Calls HeartbeatService every 60 seconds; it is created only in service mode, so it stays
        /// null after a single run, and OnStop handles that.
        /// </summary>
        private Timer HeartbeatTimer;
        private BackendDatabaseExpert _backendDatabaseExpert;
        private HelseNorgeJobOrchestrator _helseNorgeOrchestrator;
        private AccountService _accountService;
        /// <summary>
        /// First subdomain returned by the account service; its name is sent with GoOnline, with
        /// every heartbeat and with GoOffline.
        /// </summary>
        private Subdomain _subdomain;
        /// <summary>
        /// True for a single run: startup runs synchronously, skips the file watcher, the heartbeat
        /// and going online, and stops the server straight after starting it.
        /// </summary>
        private bool _runOnce;
        /// <summary>
        /// Name of the cache that holds the two outage keys below; those keys exist only between a
        /// failed heartbeat and the next successful one.
        /// </summary>
        private const string CacheName = "Roundtrip";
        private const string RoundtripFirstFailTime = "roundtripFirstFailTime";
        private const string FailedRoundtripAttemptsNumber = "failedRoundtripAttemptsNumber";
        private Cache _cache;
        private IContainer components;
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod()!.DeclaringType!);
        
        /// <summary>
        /// Constructor for the service
        /// </summary>
        public BackendService()
        {
            InitializeComponent();
        }
        
        /// <summary>
        /// Begins initialization before starting the service with OnStart
        /// </summary>
        public void Start(bool runOnce = false)
        {
            // Must be set before OnStart, which reads it to choose between a synchronous start and
            // a background start with retries.
            _runOnce = runOnce;
            OnStart(null);
        }

        /// <summary>
        /// Tears down what a failed startup created, so that a retry builds a fresh watcher and
        /// database expert; disposing the expert disposes its synchronization scheduler.
        /// </summary>
        public void ForceStop()
        {
            _configWatcher?.Dispose();
            _configWatcher = null;

            if (_backendDatabaseExpert != null)
            {
                _backendDatabaseExpert.Dispose();
            }
            _backendDatabaseExpert = null;
        }


        /// <summary>
        /// Called when the service starts 
        /// </summary>
        protected override void OnStart(string[] args = null)
        {

            // A single run starts on the calling thread, so any startup exception reaches the
            // caller of Start directly.
            if (_runOnce)
            {
                InitAndStart();
            }
            else
            {
                // The continuation runs only when InitAndStart throws. It logs the inner exception
                // of the task's AggregateException, cleans up, waits ten seconds and calls OnStart
                // again, which queues a new attempt, so startup keeps retrying until an attempt
                // completes.
                Task.Factory.StartNew(InitAndStart).ContinueWith(ie =>
                {
                    Logger.Error($"Rallavik Online backend service could not start. Reason: {ie.Exception.InnerException.Message}", ie.Exception);

                    ForceStop();

                    //WaitThread
                    Thread.Sleep(10000);
                    OnStart(null);
                }, TaskContinuationOptions.OnlyOnFaulted);
            }
        }

        private void InitAndStart()
        {
            Logger.Info("Rallavik Online backend service is starting.");

            try
            {
                // Created first because its ConfigurationPath is what the later configuration
                // loads read.
                _configWatcher = new ConfigurationFileWatcher();
            }
            catch (Exception e)
            {
                Logger.Error("Failed to create ConfigurationFileWatcher. The program will exit.", e);
                throw;
            }
            
            //Creating authentication helper that supports certificate auth
            SyncStatus.Start(SyncStatus.Component.Main);
            var authenticationHandler = new AuthenticationHandler();
            // The certificate is looked up before any service call, because the account service
            // created next is built on this handler.
            authenticationHandler.FindValidCertificate();
            _accountService = new AccountService(authenticationHandler);

            var subDomains = _accountService.GetSubdomains();

            // With no subdomain nothing can be synchronized; in service mode this exception faults
            // the background task, so startup is tried again ten seconds later.
            if (!subDomains.Any())
            {
                throw new CoreException("Subdomain has not been configured yet. Configure subdomain and try to start again.");
            }

            _subdomain = subDomains.First();

            var settings = _subdomain.FlexibilitySettings;
            // Zero or a negative value falls back to 12 months; for example, MonthsToSync = 0
            // gives 12 and MonthsToSync = 6 gives 6, cast to uint for the expert.
            var monthsToSync = settings.MonthsToSync <= 0 ? 12 : (uint)settings.MonthsToSync;
            var isp = new ServiceBusAuthenticationService(authenticationHandler);

            _backendDatabaseExpert = new BackendDatabaseExpert(_accountService, authenticationHandler, isp, _runOnce, monthsToSync);

            //Handle update events in the configuration file from the administrator
            _configWatcher.ConfigurationChanged += _backendDatabaseExpert.ConfigurationChanged;

            // HelseNorge jobs are wired up only in service mode and when the desktop app
            // configuration enables them; otherwise _helseNorgeOrchestrator stays null and the add
            // and remove handlers are never attached.
            if (!_runOnce && RallavikDesktopAppConfiguration.HelseNorgeApiConfiguration.IsHelseNorgeBookingSyncEnabled)
            {
                _helseNorgeOrchestrator = new HelseNorgeJobOrchestrator(authenticationHandler.ClientAuthentication.Token);
                // Removing before adding leaves exactly one subscription of each handler on this
                // collection handler.
                _backendDatabaseExpert.DatabaseCollectionHandler.OnDatabaseConfigurationsAdded -= DatabaseCollectionHandler_OnDatabaseConfigurationsAdded;
                _backendDatabaseExpert.DatabaseCollectionHandler.OnDatabaseConfigurationsAdded += DatabaseCollectionHandler_OnDatabaseConfigurationsAdded;

                _backendDatabaseExpert.DatabaseCollectionHandler.OnDatabaseConfigurationsRemoved -= DatabaseCollectionHandler_OnDatabaseConfigurationsRemoved;
                _backendDatabaseExpert.DatabaseCollectionHandler.OnDatabaseConfigurationsRemoved += DatabaseCollectionHandler_OnDatabaseConfigurationsRemoved;
            }

            try
            {
                //Getting configuration from the file
                _configHandler = new ConfigurationHandler();
                // _configHandler is loaded once here and kept. The heartbeat and OnStop read the
                // list of online-registered databases from this copy, while later file changes go
                // to the database expert instead.
                _configHandler.LoadConfiguration(_configWatcher.ConfigurationPath);

                //Starting the service because service bus and database credentials are okay
                _backendDatabaseExpert.Initialize(_configWatcher.ConfigurationPath);
            }
            catch (Exception e)
            {
                SyncStatus.Error(SyncStatus.Component.Main, e.Message);
                Logger.Error("An error occured while updating the configuration on startup.", e);
                throw;
            }

            try
            {
                Logger.Info("Checking compatibility...");
                SyncStatus.UpdateStatus(SyncStatus.Component.Main, "Checking backend compatibility");

                // Backend compatibility is checked before the database versions; a failure in
                // either is recorded for the Main component and rethrown, so synchronization and
                // the server never start.
                var backendExpert = new BackendExpert(_accountService);
                backendExpert.CheckBackendVersion();
                SyncStatus.UpdateStatus(SyncStatus.Component.Main, "Checking database version");
                _backendDatabaseExpert.CheckDatabaseVersions();
            }
            catch (Exception e)
            {
                SyncStatus.Error(SyncStatus.Component.Main, e.Message);
                Logger.Error(e.Message);
                throw;
            }
            // Each phase marks its SyncStatus component as started and marks it finished only
            // after its step succeeded; on failure the error is recorded against that component
            // instead.
            SyncStatus.Finished(SyncStatus.Component.Main);

            SyncStatus.Start(SyncStatus.Component.Sync);
            try
            {
                _backendDatabaseExpert.StartDataSynchronization();
            }
            catch (CoreException e)
            {
                SyncStatus.Error(SyncStatus.Component.Sync, e.Message);
                Logger.Error("An error occured while starting data synchronization through database expert.", e);
                throw;
            }
            catch (Exception e)
            {
                SyncStatus.Error(SyncStatus.Component.Sync, e.Message);
                Logger.Error("An error occured while starting data synchronization through database expert.", e);
                throw;
            }
            SyncStatus.Finished(SyncStatus.Component.Sync);

            SyncStatus.Start(SyncStatus.Component.Port);
            try
            {
                // Reconnect of the control channel is enabled only in service mode.
                _backendDatabaseExpert.StartServer(!_runOnce);
            }
            catch (UnauthorizedAccessException uae)
            {
                // This case is recorded and logged, but the method returns without throwing. The
                // watcher, GoOnline and the heartbeat are therefore skipped, and no retry is
                // triggered.
                SyncStatus.Error(SyncStatus.Component.Port, uae.Message);
                Logger.Info(uae.Message);
                //Throwing the exception will crash the program and this is bad practice? No messages of any kind will be reported. Seems hard to catch this...
                return;
            }
            catch (CoreException e)
            {
                SyncStatus.Error(SyncStatus.Component.Port, e.Message);
                Logger.Error("An error occured while starting services through database expert.", e);
                throw;
            }
            catch (Exception e)
            {
                SyncStatus.Error(SyncStatus.Component.Port, e.Message);
                Logger.Error("An error occured while starting services through database expert.", e);
                throw;
            }

            // A single run stops the server and its synchronization scheduler right after they
            // started.
            if (_runOnce)
            {
                _backendDatabaseExpert.StopServer();
            }
            SyncStatus.Finished(SyncStatus.Component.Port);

            try
            {
                if (!_runOnce)
                {
                    // Watching starts only after the server is up, so change events reach the
                    // database expert only once startup has finished.
                    _configWatcher.StartWatching();
                }
            }
            catch (Exception e)
            {
                Logger.Error("Failed to start ConfigurationFileWatcher. The program will exit.", e);
                throw;
            }
            
            if (!_runOnce)
            {
                // Ids of the databases flagged RegisteredOnline in the startup configuration; for
                // example, three configured databases with two flagged give a list of two ids.
                var doTheThing = _configHandler.ServiceConfiguration.Databases.Cast<DatabaseConfiguration>().Where(db => db.RegisteredOnline).Select(x => x.Id).ToList();

                //The call to GoOnline only handles a single subdomain
                _accountService.GoOnline(doTheThing, _subdomain.Name);

                //The heartbeat will signal to the server that the service is online registration handled online
                HeartbeatTimer = new Timer(HeartbeatService, null, 60000, 60000);
                
                // Created after the timer, whose first tick comes 60 seconds later, so the cache
                // exists before HeartbeatService uses it.
                _cache = new Cache(CacheName);
            }

            Logger.Info("Rallavik Online backend startup is complete.");
        }

        /// <summary>
        /// Attached only when HelseNorge sync is enabled. Each added database gets a job request,
        /// and the orchestrator itself skips databases that are not nb-NO or lack the required
        /// schema version.
        /// </summary>
        private void DatabaseCollectionHandler_OnDatabaseConfigurationsAdded(IEnumerable<DatabaseConfiguration> databaseConfigurations)
        {
            foreach (var databaseConfiguration in databaseConfigurations)
            {
                _helseNorgeOrchestrator.ScheduleDatabaseSynchronizationJobAsync(databaseConfiguration.Id, databaseConfiguration.GetConnectionString());
            }
        }

        /// <summary>
        /// Cancels the job of each removed database, looked up by its id.
        /// </summary>
        private void DatabaseCollectionHandler_OnDatabaseConfigurationsRemoved(IEnumerable<DatabaseConfiguration> databaseConfigurations)
        {
            foreach (var databaseConfiguration in databaseConfigurations)
            {
                _helseNorgeOrchestrator.CancelDatabaseSynchronizationJobAsync(databaseConfiguration.Id);
            }
        }

        /// <summary>
        /// Runs on a timer thread every minute. The timer state is null, and the list is rebuilt
        /// each time from the configuration loaded at startup.
        /// </summary>
        private void HeartbeatService(object heartbeat)
        {
            try
            {
                //Reinitializing gives us a chance to reintroduce deleted databases back into the heartbeat
                var heartbeatBoxes = heartbeat as List<Guid> ?? new List<Guid>();
                heartbeatBoxes = _configHandler.ServiceConfiguration.Databases.Cast<DatabaseConfiguration>().Where(db => db.RegisteredOnline).Select(x => x.Id).ToList();

                _accountService.PingHeartbeat(heartbeatBoxes, _subdomain.Name);

                // A successful ping while a first-fail time is cached means an outage has just
                // ended, so it is reported once and cleared.
                if (_cache.Contains(RoundtripFirstFailTime))
                {
                    LogResolvedOutage();
                }
            }
            catch (CoreException ce)
            {
                // Every kind of failure is counted the same way through LogFailedRoundtrip; only
                // the logged message differs.
                Logger.Warn("Roundtrip failed. " + ce.Message);
                LogFailedRoundtrip();
            }
            catch (WebException webE)
            {
                Logger.Warn("Roundtrip failed. The server did not respond. Please make sure that the internet can be accessed from the Network service account.");
                Logger.Debug("Roundtrip exception: " + webE.Message);
                LogFailedRoundtrip();
            }
            catch (Exception e)
            {
                Logger.Warn("Roundtrip failed. " + e.ToString());
                LogFailedRoundtrip();
            }
        }

        /// <summary>
        /// Reads both outage values before deleting them and logs the span from the first failure
        /// to now in UTC; for example, three failed pings followed by a success log 3 attempts and
        /// the time of the first failure.
        /// </summary>
        private void LogResolvedOutage()
        {
            var attemptedFromTime = _cache.Get<DateTime>(RoundtripFirstFailTime);
            var attempted = _cache.Get<int>(FailedRoundtripAttemptsNumber);
            _cache.Delete(RoundtripFirstFailTime);
            _cache.Delete(FailedRoundtripAttemptsNumber);
            Logger.Info("Roundtrip successful. Outage resolved. Number of failed attempts: " + attempted + ", Registered offline time: " + attemptedFromTime + " - " + DateTime.UtcNow);
        }

        /// <summary>
        /// For example, failures at minutes 1, 2 and 3 leave the first-fail time at minute 1 and
        /// the count at 3.
        /// </summary>
        private void LogFailedRoundtrip()
        {
            //Remember the time of the first failure, or count one more failed attempt
            if (!_cache.Contains(RoundtripFirstFailTime))
            {
                _cache.Set(RoundtripFirstFailTime, DateTime.UtcNow);
                _cache.Set(FailedRoundtripAttemptsNumber, 1);
            }
            else
            {
                _cache.Increment(FailedRoundtripAttemptsNumber);
            }

            // The values are read back after the update, so the log shows the running total.
            var attemptedFromTime = _cache.Get<DateTime>(RoundtripFirstFailTime);
            var attempted = _cache.Get<int>(FailedRoundtripAttemptsNumber);
            Logger.Info("Time of first fail: " + attemptedFromTime + ". Number of failed attempts: " + attempted);
        }

        /// <summary>
        /// Stops the service as the service manager is shut down
        /// </summary>
        protected override void OnStop()
        {
            // Order: the heartbeat timer is disposed first so that no further ticks are queued,
            // then the job orchestrator, then the online registration, and finally the server.
            Logger.Info("Rallavik Online backend service is stopping.");

            HeartbeatTimer?.Dispose();
            HeartbeatTimer = null;
            Logger.Info("Heartbeat timer has stopped.");

            // Disposing the orchestrator shuts down the static Quartz default scheduler, which
            // stops the jobs of every database.
            _helseNorgeOrchestrator?.Dispose();
            _helseNorgeOrchestrator = null;

            // A failure to go offline is logged at Info and swallowed, so the rest of the stop
            // still runs.
            try
            {
                var doTheThing = _configHandler.ServiceConfiguration.Databases.Cast<DatabaseConfiguration>().Where(db => db.RegisteredOnline).Select(x => x.Id).ToList();
                
                _accountService.GoOffline(doTheThing, _subdomain.Name);
            }
            catch (Exception e)
            {
                Logger.Info("Unable to go offline: " + e.ToString());
            }

            try
            {
                // Stopping the server disposes the expert's synchronization scheduler before the
                // listener is stopped; errors here are also only logged.
                _backendDatabaseExpert.StopServer();

                if (_configWatcher != null)
                {
                    _configWatcher.Dispose();
                    _configWatcher = null;
                }
            }
            catch (Exception e)
            {
                Logger.Info("Unable to stop server: " + e.ToString());
            }
        }
        
        # region Override methods
        /// <summary>
        /// Override Dispose method to also dispose the designer components
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {
            // components is released only on an explicit dispose and only if it was created.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Called implicitly by desktop designer
        /// </summary>
        private void InitializeComponent()
        {
            this.ServiceName = "RallavikOnlineBackend";
        }
        #endregion
    }
}
