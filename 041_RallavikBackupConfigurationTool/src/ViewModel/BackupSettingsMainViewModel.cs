/*
 * The view's Loaded handler runs InitializeViewModelCommand, which fills BackupItems from the
 * service configuration; until then the list is empty. After a confirmed edit or add, a delete, or
 * a restore, the whole list is rebuilt from the file rather than patched. Dialogs go through
 * IDialogService with this view model as owner, and the command properties build a new
 * RelayCommand on each get.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Input;
using Rallavik.Backup.ConfigurationTool.MVVM;
using Rallavik.Backup.ConfigurationTool.Service;

namespace Rallavik.Backup.ConfigurationTool.ViewModel
{
    /// <summary>
    /// Main window: the backup tasks of the service's .config (Opus.Service.exe beside this tool),
    /// each checked against its server, and the dialogs that edit the tasks and log settings,
    /// perform a backup or restore a database.
    /// </summary>
    public class BackupSettingsMainViewModel : ObservableObject
    {
        private const string ServiceExecutableName = "Opus.Service.exe";
        private readonly BackupServiceConfigurationHandler _configurationHandler;
        private readonly IDialogService _dialogService;
        /// <summary>
        /// Starts as an empty collection, so bindings have a list before the configuration is read.
        /// </summary>
        private ObservableCollection<BackupItem> _backupItems = new ObservableCollection<BackupItem>();
        private BackupItem _selectedBackupItem;

        public BackupSettingsMainViewModel(BackupServiceConfigurationHandler configurationHandler, IDialogService dialogService)
        {
            // Only the configuration handler is checked; every command reads or writes through it.
            if (configurationHandler == null) throw new ArgumentNullException("configurationHandler");
            _configurationHandler = configurationHandler;
            _dialogService = dialogService;
        }

        public string ServiceExecutablePath
        {
            // Resolved against the application base directory, so the service executable must sit
            // beside this tool for the configuration to load.
            get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ServiceExecutableName); }
        }

        public ObservableCollection<BackupItem> BackupItems
        {
            get { return _backupItems; }
            // The collection is replaced as a whole, so a change notification is needed for bound
            // lists to pick up the new instance.
            private set
            {
                _backupItems = value;
                RaisePropertyChanged("BackupItems");
            }
        }

        public BackupItem SelectedBackupItem
        {
            get { return _selectedBackupItem; }
            set
            {
                _selectedBackupItem = value;
                RaisePropertyChanged("SelectedBackupItem");
            }
        }

        public ICommand InitializeViewModelCommand
        {
            get { return new RelayCommand(InitializeViewModelExecute); }
        }

        public ICommand AddBackupTaskCommand
        {
            // Adding opens the same settings dialog as editing, with a new, empty configuration.
            get { return new RelayCommand(() => EditBackupTask(new BackupConfiguration())); }
        }

        public ICommand EditBackupTaskCommand
        {
            // Enabled only while a task is selected; CommandManager re-queries this when the
            // selection changes.
            get { return new RelayCommand(() => EditBackupTask(SelectedBackupItem.Configuration), () => SelectedBackupItem != null); }
        }

        public ICommand DeleteBackupTaskCommand
        {
            get { return new RelayCommand(DeleteBackupTaskExecute, () => SelectedBackupItem != null); }
        }

        public ICommand LogSettingsCommand
        {
            get { return new RelayCommand(LogSettingsExecute); }
        }

        public ICommand RestoreDatabaseCommand
        {
            get { return new RelayCommand(RestoreDatabaseExecute); }
        }

        /// <summary>
        /// Rereads the .config and checks every task on a background thread.
        /// </summary>
        private void InitializeViewModelExecute()
        {
            // Rereads the configuration from the service path each time, so the list reflects what
            // is on file.
            _configurationHandler.LoadFromFile(ServiceExecutablePath);
            BackupItems = new ObservableCollection<BackupItem>(
                _configurationHandler.BackupServiceConfiguration.BackupConfigurations.Cast<BackupConfiguration>().Select(c => new BackupItem(c, this)));
            foreach (var item in BackupItems)
            {
                // Each item's check starts on a thread-pool task and is not awaited, so the method
                // returns before the checks finish, and they may finish in any order.
                Task.Factory.StartNew(item.Refresh);
            }
        }

        private void EditBackupTask(BackupConfiguration configuration)
        {
            var viewModel = new BackupTaskSettingsViewModel(configuration, _configurationHandler, _dialogService);
            // Only an OK result reloads; a cancelled or closed dialog leaves the list as it was.
            if (_dialogService.ShowDialog(this, viewModel) == true)
            {
                InitializeViewModelExecute();
            }
        }

        private void DeleteBackupTaskExecute()
        {
            // Any answer other than Yes leaves the configuration untouched.
            if (_dialogService.ShowMessageBox(this, "Do you want to delete the backup task for " + SelectedBackupItem.Configuration.DisplayedName + "?",
                    "Delete", MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
            {
                return;
            }
            // The task is removed by Id and the file is saved before reloading, so the rebuilt
            // list matches the saved file.
            _configurationHandler.DeleteBackupConfiguration(SelectedBackupItem.Configuration.Id);
            _configurationHandler.SaveConfiguration();
            InitializeViewModelExecute();
        }

        private void LogSettingsExecute()
        {
            var viewModel = new LogSettingsViewModel(_configurationHandler);
            viewModel.InitDialogInputData();
            // The dialog result is not used, and the task list is not reloaded after the log
            // settings close.
            _dialogService.ShowDialog(this, viewModel);
        }

        /// <summary>
        /// Logs in to a server (the selected task's, or one chosen in the login dialog) and opens
        /// the restore dialog on it.
        /// </summary>
        private void RestoreDatabaseExecute()
        {
            // With no selection, the login dialog starts with an empty server name.
            var login = new SqlLoginViewModel(SelectedBackupItem != null ? SelectedBackupItem.ServerInstanceName : "");
            login.InitDialogInputData();
            if (_dialogService.ShowDialog(this, login) != true)
            {
                return;
            }
            var restore = new RestoreDatabaseViewModel(login.ServerConnectionString, _dialogService);
            restore.InitializeViewModelCommand.Execute(null);
            _dialogService.ShowDialog(this, restore);
            // The list is reloaded whatever the restore dialog returns.
            InitializeViewModelExecute();
        }
    }
}
