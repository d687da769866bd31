/*
 * Lets a dialog edit one BackupConfiguration: every property setter writes straight into the
 * configuration (schedule values into its BackupSchedule) and raises a change notification. The
 * constructor builds OpenCloseView and points its EvaluateInputData at OKToClose, which passes the
 * edited configuration to the handler and saves it. Any exception is turned into a message and a
 * false result. Servers is filled only when ListServersCommand runs, and the folder picker goes
 * through the dialog service.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using Rallavik.Backup.ConfigurationTool.MVVM;
using Rallavik.Backup.ConfigurationTool.Service;

namespace Rallavik.Backup.ConfigurationTool.ViewModel
{
    /// <summary>
    /// Edits one backup task (server, database, login, backup folder and schedule) and saves it to
    /// the service's .config on OK.
    /// </summary>
    public class BackupTaskSettingsViewModel : ObservableObject
    {
        /// <summary>
        /// Setters change the caller's object directly with no working copy, so edits stay in it
        /// even if the save never happens.
        /// </summary>
        private readonly BackupConfiguration _configuration;
        private readonly BackupServiceConfigurationHandler _configurationHandler;
        private readonly IDialogService _dialogService;
        private ObservableCollection<string> _servers = new ObservableCollection<string>();
        private DialogViewModelBase _openCloseView;

        public BackupTaskSettingsViewModel(BackupConfiguration configuration, BackupServiceConfigurationHandler configurationHandler, IDialogService dialogService)
        {
            if (configuration == null) throw new ArgumentNullException("configuration");
            if (configurationHandler == null) throw new ArgumentNullException("configurationHandler");
            _configuration = configuration;
            _configurationHandler = configurationHandler;
            _dialogService = dialogService;
            // InitDialogInputData is public; calling it again replaces OpenCloseView with a new
            // DialogViewModelBase, and the setter raises the change.
            InitDialogInputData();
        }

        public ObservableCollection<string> Servers
        {
            get { return _servers; }
            private set
            {
                _servers = value;
                RaisePropertyChanged("Servers");
            }
        }

        public string ServerInstanceName
        {
            get { return _configuration.ServerInstanceName; }
            set { _configuration.ServerInstanceName = value; RaisePropertyChanged("ServerInstanceName"); }
        }

        public string DatabaseName
        {
            get { return _configuration.DatabaseName; }
            set { _configuration.DatabaseName = value; RaisePropertyChanged("DatabaseName"); }
        }

        public string Login
        {
            get { return _configuration.Login; }
            set { _configuration.Login = value; RaisePropertyChanged("Login"); }
        }

        public string Password
        {
            get { return _configuration.Password; }
            set { _configuration.Password = value; RaisePropertyChanged("Password"); }
        }

        public string BackupLocation
        {
            get { return _configuration.BackupLocation; }
            set { _configuration.BackupLocation = value; RaisePropertyChanged("BackupLocation"); }
        }

        public TimeSpan StartTime
        {
            // StartTime, EndTime and TaskIntervalInMinutes read through BackupSchedule, so the
            // configuration must carry a schedule object.
            get { return _configuration.BackupSchedule.StartTime; }
            set { _configuration.BackupSchedule.StartTime = value; RaisePropertyChanged("StartTime"); }
        }

        public TimeSpan EndTime
        {
            get { return _configuration.BackupSchedule.EndTime; }
            set { _configuration.BackupSchedule.EndTime = value; RaisePropertyChanged("EndTime"); }
        }

        public int TaskIntervalInMinutes
        {
            get { return _configuration.BackupSchedule.TaskIntervalInMinutes; }
            set { _configuration.BackupSchedule.TaskIntervalInMinutes = value; RaisePropertyChanged("TaskIntervalInMinutes"); }
        }

        public bool UseDbToolSchedule
        {
            get { return _configuration.UseDbToolSchedule; }
            set { _configuration.UseDbToolSchedule = value; RaisePropertyChanged("UseDbToolSchedule"); }
        }

        public ICommand ListServersCommand
        {
            // Each read of a command property builds a new RelayCommand.
            get { return new RelayCommand(ListServersExecute); }
        }

        public ICommand SelectBackupLocationCommand
        {
            // An empty string from the folder dialog leaves BackupLocation as it was.
            get { return new RelayCommand(() => { var folder = _dialogService.ShowFolderBrowserDialog("Select the backup folder"); if (folder != "") BackupLocation = folder; }); }
        }

        public DialogViewModelBase OpenCloseView
        {
            get { return _openCloseView; }
            private set
            {
                // The reference check stops a notification when the same instance is assigned
                // again.
                if (_openCloseView != value)
                {
                    _openCloseView = value;
                    RaisePropertyChanged(() => OpenCloseView);
                }
            }
        }

        private void ListServersExecute()
        {
            var enumerator = new SqlServerEnumerator();
            enumerator.ListAvailiableServers();
            // Going through the private setter replaces the whole collection and raises Servers,
            // so bound lists pick up the new instance. Each name is built from one row: ServerName
            // "SRV1" with a DBNull InstanceName gives "SRV1", while InstanceName "SQLEXPRESS"
            // gives "SRV1\SQLEXPRESS".
            Servers = new ObservableCollection<string>(enumerator.Servers.Select(row =>
                row["InstanceName"] == DBNull.Value ? row["ServerName"].ToString() : row["ServerName"] + "\\" + row["InstanceName"]));
        }

        public void InitDialogInputData()
        {
            OpenCloseView = new DialogViewModelBase();
            // _openCloseView is read here because the setter above has just stored the new
            // instance.
            _openCloseView.EvaluateInputData = OKToClose;
        }

        /// <summary>
        /// Saves the task into the .config; a failed save keeps the dialog open.
        /// </summary>
        private bool OKToClose(out List<string> messages)
        {
            messages = new List<string>();
            try
            {
                // The handler must receive the edited configuration before SaveConfiguration
                // writes it out. An exception from either call skips the return true.
                _configurationHandler.UpdateBackupConfiguration(_configuration);
                _configurationHandler.SaveConfiguration();
                return true;
            }
            catch (Exception e)
            {
                // The message goes into the out list and is also shown in a message box, so the
                // caller and the user both see it.
                messages.Add(e.Message);
                _dialogService.ShowMessageBox(this, "The backup task could not be saved: " + e.Message, "An error occured", MessageBoxButton.OK, MessageBoxImage.Error);
                return false;
            }
        }
    }
}
