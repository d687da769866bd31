/*
 * Backs the service management screen. It loads the service list once, polls the first entry's
 * status every five seconds while the view is shown, and exposes install and uninstall commands.
 * Status updates published through the static SyncStatus event are routed into three
 * ComponentStatus objects the view binds to. Installing also runs the start path. That path checks
 * that locally registered databases exist and meet a minimum version, then sets log-folder
 * permission and starts the backend and the service. Only ServiceEntities[0] is ever used, so the
 * list must hold at least one entry.
 */
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.Properties;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Helpers;
using Rallavik.Online.OnlineBooking.Backend.Service;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Security;
using System.Windows.Input;
using System.Windows.Threading;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.ViewModels
{
    public class ManageServiceViewModel : ObservableObject
    {
        private readonly DispatcherTimer _timer;
        private readonly IServiceRepository _serviceRepository;

        private readonly IDatabaseConnectionService _databaseConnectionService;
        private readonly IDialogService _modalDialogService;
        private ObservableCollection<ServiceEntity> _serviceEntities;
        
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// Polling interval, and also the longest delay before an outside change in service status
        /// shows up.
        /// </summary>
        private static readonly TimeSpan ServiceStateRefreshTime = TimeSpan.FromSeconds(5);

        public ManageServiceViewModel(IServiceRepository serviceRepository, IDatabaseConnectionService databaseConnectionService, IDialogService modalDialogService)
        {
            _serviceRepository = serviceRepository;
            _databaseConnectionService = databaseConnectionService;
            _modalDialogService = modalDialogService;
            ServiceServerState = new ComponentStatus();
            ServiceConfigurationState = new ComponentStatus();
            ServiceDataSynchronizationState = new ComponentStatus();
            // The three ComponentStatus objects must exist before subscribing, because the handler
            // writes into them as soon as any status is published.
            SyncStatus.OnSyncStatus += SyncStatusOnOnSyncStatus;

            LoadService();

            // The timer is only configured here. It stays stopped until OnLoad, so nothing polls
            // before the view is shown.
            _timer = new DispatcherTimer();
            _timer.Tick += RefreshServiceState;
            _timer.Interval = ServiceStateRefreshTime;
        }

        public ComponentStatus ServiceServerState { get; set; }
        public ComponentStatus ServiceConfigurationState { get; set; }
        public ComponentStatus ServiceDataSynchronizationState { get; set; }
        public ObservableCollection<ServiceEntity> ServiceEntities
        {
            get => _serviceEntities;
            set => SetProperty(ref _serviceEntities, value);
        }

        #region Public Methods

        public void OnLoad()
        {
            _timer.Start();
            // Refreshes once right away, because the first Tick only arrives after a full
            // interval.
            RefreshServiceState(_timer, EventArgs.Empty);
        }

        public void OnUnLoad()
        {
            _timer.Stop();
        }

        #endregion

        #region Commands

        public ICommand InstallServiceCommand
        {
            get
            {
                // Each read builds a new command object. Whether it can run comes from
                // CanInstallServiceExecute, which is re-checked when RefreshServiceState sees the
                // status change.
                return new AsyncDelegateCommand(InstallServiceExecute, CanInstallServiceExecute);
            }
        }

        public ICommand UninstallServiceCommand
        {
            get
            {
                return new AsyncDelegateCommand(UninstallServiceExecute, CanUninstallServiceExecute);
            }
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Message is set before State on purpose: the State setter keeps the caller's text for
        /// Error but swaps in standard text for Finished and Starting. Component values other than
        /// the three handled here, such as Service, fall through and change nothing.
        /// </summary>
        private void SyncStatusOnOnSyncStatus(SyncStatus.Component component, SyncStatus.StatusType statusType, string message)
        {
            switch (component)
            {
                case SyncStatus.Component.Server:
                    ServiceServerState.Message = message;
                    ServiceServerState.State = statusType;
                    break;
                case SyncStatus.Component.DataSynchronization:
                    ServiceDataSynchronizationState.Message = message;
                    ServiceDataSynchronizationState.State = statusType;
                    break;
                case SyncStatus.Component.Configuration:
                    ServiceConfigurationState.Message = message;
                    ServiceConfigurationState.State = statusType;
                    break;
            }
        }

        /// <summary>
        /// Called once from the constructor. The timer never reloads the list; it only refreshes
        /// the first entry's state in place.
        /// </summary>
        private void LoadService()
        {
            ServiceEntities = _serviceRepository.GetServiceList();
        }

        /// <summary>
        /// The status is read before and after RefreshState so that commands are re-queried only on
        /// an actual change. Any exception, including an index failure on an empty list, is logged
        /// and swallowed, and the timer keeps ticking.
        /// </summary>
        private void RefreshServiceState(object sender, EventArgs eventArgs)
        {
            try
            {
                Logger.Debug("Refreshing service state.", nameof(RefreshServiceState));

                var oldServiceState = ServiceEntities[0].ServiceStatus;
                ServiceEntities[0].RefreshState();
                var newServiceState = ServiceEntities[0].ServiceStatus;

                // Running reports the Service component as finished on every tick, not only when
                // the status changes.
                if (ServiceEntities[0].ServiceStatus == ServiceControllerStatusEx.Running)
                {
                    SyncStatus.Finished(SyncStatus.Component.Service);
                }

                if (oldServiceState != newServiceState)
                {
                    // Makes WPF raise RequerySuggested so bound commands re-check CanExecute. For
                    // example, install becomes available once the service stops running.
                    CommandManager.InvalidateRequerySuggested();
                }
            }
            catch (Exception ex)
            {
                Logger.Error(ex, nameof(RefreshServiceState));
            }
        }

        /// <summary>
        /// Starts only when the first entry is installed and stopped; in every other case it calls
        /// StopService instead. A failed guard reports a Configuration error through SyncStatus and
        /// returns before anything is started.
        /// </summary>
        private void StartServiceExecute()
        {
            if (ServiceEntities[0].IsInstalled && (ServiceEntities[0].ServiceStatus == ServiceControllerStatusEx.Stopped))
            {
                // Idle is not one of the cases in the State setter, so resetting to Idle leaves
                // each previous Message in place.
                ServiceConfigurationState.State = SyncStatus.StatusType.Idle;
                ServiceDataSynchronizationState.State = SyncStatus.StatusType.Idle;
                ServiceServerState.State = SyncStatus.StatusType.Idle;

                // All returns true for an empty sequence, so having no connections at all counts
                // the same as having none registered locally.
                if (_databaseConnectionService.GetDatabaseConnections().All(db => !db.RegisteredLocally))
                {
                    SyncStatus.Error(SyncStatus.Component.Configuration,
                        Resources.ManageServiceView_SyncStatus__Message_NoDatabases);
                    return;
                }

                // Each failing entry comes back as server;database, and the entries are joined
                // with newlines into the formatted error text.
                var outdatedDatabases = FindOutdatedDatabases(_databaseConnectionService.GetDatabaseConnections());

                if (outdatedDatabases.Any())
                {
                    SyncStatus.Error(SyncStatus.Component.Configuration, string.Format(Resources.ManageServiceView_SyncStauts_OutdatedDatabase, string.Join("\n", outdatedDatabases)));
                    return;
                }

                // Folder permission is set before the backend starts. BackendService is disposed
                // as soon as Start(true) returns.
                SetLogFolderPermission();
                using (var backendService = new BackendService())
                {
                    backendService.Start(true);
                }

                //Prepare server component for start, so frontend can show it.
                SyncStatus.Start(SyncStatus.Component.Service);

                ServiceEntities[0].StartService();
                return;
            }
            ServiceEntities[0].StopService();
        }

        /// <summary>
        /// Only connections registered locally are checked. Each one is asked for its version
        /// through a DAC built from its connection string. An exception there is not caught here
        /// and reaches the handler in InstallServiceExecute.
        /// </summary>
        private List<string> FindOutdatedDatabases(List<DatabaseConnection> databaseConnections)
        {
            List<string> result = new List<string>();
            foreach (var databaseConnection in databaseConnections)
            {
                if (databaseConnection.RegisteredLocally)
                {
                    Version databaseVersion = DACFactory.CreateDatabaseCompatibilityDAC(databaseConnection.ConnectionString).GetDatabaseVersion();

                    if (IsDatabaseOutDated(databaseVersion))
                    {
                        // Show the user to which database this information belongs
                        result.Add(databaseConnection.ServerName + ";" + databaseConnection.DatabaseName);
                    }
                }
            }
            return result;
        }

        private bool IsDatabaseOutDated(Version databaseVersion)
        {
            // Fails when the major version is below its minimum, or when it equals the minimum and
            // the build number is below the minimum build.
            return databaseVersion.Major < MinimumRallavikDatabaseVersion.MinimumMajorVersion
                   || (databaseVersion.Major == MinimumRallavikDatabaseVersion.MinimumMajorVersion
                       && databaseVersion.Build < MinimumRallavikDatabaseVersion.MinimumServiceRunUpdate);
        }

        private void SetLogFolderPermission()
        {
            FolderPermissionHelper.SetFolderPermission("logs");
        }

        /// <summary>
        /// Enabled when the first entry is not installed, or is installed but not running. The
        /// command then installs and runs the start path.
        /// </summary>
        private bool CanInstallServiceExecute()
        {
            return !ServiceEntities[0].IsInstalled || !ServiceEntities[0].IsRunning;
        }

        private bool CanUninstallServiceExecute()
        {
            return ServiceEntities[0].IsInstalled;
        }

        /// <summary>
        /// Failures are logged and then shown in a warning dialog. Access and security exceptions
        /// get the fixed not-authorized text, and any other exception shows its own message.
        /// </summary>
        private void UninstallServiceExecute()
        {
            try
            {
                ServiceEntities[0].Uninstall();
            }
            catch(Exception ex)
            {
                Logger.Error(ex, nameof(UninstallServiceExecute));
                if(ex is UnauthorizedAccessException || ex is SecurityException)
                {
                    string message = Resources.ManageServiceView_Security_Message_Not_Authorized;
                    _modalDialogService.ShowException(message, DialogImage.Warning);
                }
                else
                {
                    _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                }
            }
        }

        /// <summary>
        /// Install and the start path share one try block. A failure in either ends in the same
        /// logged warning dialog, and if Install throws the start path is skipped.
        /// </summary>
        private void InstallServiceExecute()
        {
            try
            {
                ServiceEntities[0].Install();

                StartServiceExecute();
            }
            catch(Exception ex)
            {
                Logger.Error(ex, nameof(InstallServiceExecute));
                if(ex is UnauthorizedAccessException || ex is SecurityException)
                {
                    string message = Resources.ManageServiceView_Security_Message_Not_Authorized;
                    _modalDialogService.ShowException(message, DialogImage.Warning);
                }
                else
                {
                    _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                }
            }
        }

        #endregion
    }
}
