/*
 * Holds the health check and backup history for one configured database and exposes them for
 * binding. Refresh drives the work: CheckConnectionStatus probes the server in a fixed order and
 * sets ConnectionStatus. Only if the database was found does Refresh read the backup history into
 * the item's list and counts and fetch the recovery model. The commands open either a history
 * window for this item or a backup dialog owned by the parent view model; after that dialog the
 * parent's initialize command runs. Setters raise change notifications, some also for the
 * properties derived from them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using System.Data.SqlClient;
using System.Data;
using Rallavik.Backup.ConfigurationTool.MVVM;
using Rallavik.Backup.ConfigurationTool.ViewModel;
using Rallavik.Backup.ConfigurationTool.View;
using Rallavik.Backup.ConfigurationTool.Service;
using log4net;
using Rallavik.Service.Scheduling;

namespace Rallavik.Backup.ConfigurationTool
{
	public sealed class BackupItem : ObservableObject
	{
		private bool _canViewHistory;
		private readonly List<BackupHistoryRow> _backups = new List<BackupHistoryRow>();
		private ValidationStatus _connectionStatus;
		/// <summary>
		/// Shown until the first Refresh replaces it.
		/// </summary>
		private string _connectionStatusDescription = "The current status is unknown. Checkup is in progress.";
		/// <summary>
		/// Set by CheckConnectionStatus once the database is found; Refresh reads it to decide
		/// whether to fetch history.
		/// </summary>
		private bool _databaseExists;
		private BackupConfiguration _databaseToCheck;
		private DateTime? _lastBackupDate;
		private DateTime? _nextBackupDate;
		private RecoveryModel _recoveryModel;
		private readonly BackupSettingsMainViewModel _parentViewModel;
		private bool _updating;

		public BackupItem(
			BackupConfiguration databaseToCheck,
		    BackupSettingsMainViewModel parentViewModel)
		{
			// A null configuration is rejected here because DatabaseName, ServerInstanceName and
			// Refresh all read it without checks.
			if (databaseToCheck == null) throw new ArgumentNullException("databaseToCheck");
			this._databaseToCheck = databaseToCheck;
			this._parentViewModel = parentViewModel;
		}

		public bool CanViewHistory
		{
			get { return this._canViewHistory; }
			set
			{
				if (this._canViewHistory != value)
				{
					this._canViewHistory = value;
					this.RaisePropertyChanged("CanViewHistory");
				}
			}
		}

		/// <summary>
		/// Replacing the configuration raises no change notification, so bound DatabaseName and
		/// ServerInstanceName values are not re-read.
		/// </summary>
		public BackupConfiguration Configuration { get { return this._databaseToCheck; } set { this._databaseToCheck = value; } }

		public ValidationStatus ConnectionStatus
		{
			get { return this._connectionStatus; }
			set
			{
				if (this._connectionStatus != value)
				{
					this._connectionStatus = value;
					this.RaisePropertyChanged("ConnectionStatus");
				}
			}
		}

		public string ConnectionStatusDescription
		{
			get { return this._connectionStatusDescription; }
			set
			{
				// Unlike the flag setters, this raises PropertyChanged even when the text is
				// unchanged.
				this._connectionStatusDescription = value;
				this.RaisePropertyChanged("ConnectionStatusDescription");
			}
		}

		public string DatabaseName
		{
			get { return this._databaseToCheck.DatabaseName; }
			set
			{
				this._databaseToCheck.DatabaseName = value;
				this.RaisePropertyChanged("DatabaseName");
			}
		}

		public Int32 FullBackupCount { get; private set; }
		public Boolean HasBeenBackedUp { get { return this.LastBackupDate.HasValue; } }

		public bool IsUpdating
		{
			get { return this._updating; }
			set
			{
				this._updating = value;
				this.RaisePropertyChanged("IsUpdating");
			}
		}

		public DateTime? LastBackupDate
		{
			get { return this._lastBackupDate; }
			private set
			{
				this._lastBackupDate = value;
				// TimeSinceLastBackup and HasBeenBackedUp are computed from this date, so they are
				// raised too.
				this.RaisePropertyChanged("LastBackupDate");
				this.RaisePropertyChanged("TimeSinceLastBackup");
				this.RaisePropertyChanged("HasBeenBackedUp");
			}
		}

		public Int32 LogBackupCount { get; private set; }

		public DateTime? NextBackupDate
		{
			get { return this._nextBackupDate; }
			private set
			{
				this._nextBackupDate = value;
				this.RaisePropertyChanged("NextBackupDate");
			}
		}

		/// <summary>
		/// A new RelayCommand is built on every read, and CanPerformBackup always allows it to run.
		/// </summary>
		public ICommand PerformBackupCommand { get { return new RelayCommand(this.PerformBackupExecute, this.CanPerformBackup); } }
		public IEnumerable<BackupHistoryRow> PerformedBackups { get { return this._backups; } }
		public RecoveryModel RecoveryModel { get { return this._recoveryModel; } }
		public String ServerInstanceName { get { return this._databaseToCheck.ServerInstanceName; } set { this._databaseToCheck.ServerInstanceName = value; this.RaisePropertyChanged("ServerInstanceName"); } }
		/// <summary>
		/// Computed from the current clock on each read. For example, a last backup three hours ago
		/// gives 03:00:00. It is null when no backup has been seen.
		/// </summary>
		public TimeSpan? TimeSinceLastBackup { get { return this.LastBackupDate.HasValue ? DateTime.Now.Subtract(this.LastBackupDate.Value) : null; } }
		public ICommand ViewBackupHistoryCommand { get { return new RelayCommand(this.ViewBackupHistoryTaskExecute); } }

		public void Refresh()
		{
			// Holds the step in progress so the error text can name it. It is still empty only if
			// a failure comes before the first step.
			String task = "";
			try
			{
				this.IsUpdating = true;

				task = "Checking configuration status.";
				// Besides returning the text, this sets ConnectionStatus and _databaseExists,
				// which the following lines depend on.
				this.ConnectionStatusDescription = this.CheckConnectionStatus();

				// The next scheduled run is computed even when the database is missing or a check
				// has failed.
				this.NextBackupDate = ScheduleHelper.NextRunScheduled(DateTime.Now, this.Configuration.BackupSchedule);
				if (this._databaseExists)
				{
					task = "Retrieving backup history.";
					var fetcher = new BackupStatusFetcher(this._databaseToCheck.ConnectionString, this._databaseToCheck.DatabaseName);
					var backupSets = fetcher.RetrieveBackupStatus();
					this.ReadHistory(backupSets);

					// TimeSinceLastBackup depends on the clock, so it is raised again even if
					// LastBackupDate did not change.
					this.RaisePropertyChanged("TimeSinceLastBackup");

					task = "Determining recovery model.";
					// The field is written directly, so no change notification is raised for
					// RecoveryModel.
					this._recoveryModel = fetcher.DetermineRecoveryModel();

					this.CanViewHistory = true;	
				}

			}
			catch(Exception ex)
			{
				// Any exception from the steps above ends here. History is disabled, the status
				// becomes Error, and the description names the step that failed.
				this.CanViewHistory = false;
				this.ConnectionStatus = ValidationStatus.Error;
				this.ConnectionStatusDescription = String.Format(
						"The backup status query failed, and the current status could not be determined. {0}" +
						"The attempted task was {1} and the error message is: {2}",
						Environment.NewLine,
						task,
						ex.Message
				);
			}
			finally
			{
				// Runs on both success and failure, so IsUpdating is always reset.
				this.IsUpdating = false;
			}
		}

		/// <summary>
		/// Rebuilds the list and both counters from the rows and keeps the latest BackupDate in
		/// LastBackupDate. For rows Database on day 1, Log on day 3 and Database on day 2, the
		/// result is LastBackupDate day 3, FullBackupCount 2 and LogBackupCount 1. LastBackupDate
		/// is not cleared first, so a later refresh never moves it back to an earlier date.
		/// </summary>
		private void ReadHistory(DataTable backupSets)
		{
			this._backups.Clear();
			this.FullBackupCount = 0;
			this.LogBackupCount = 0;
			foreach (DataRow row in backupSets.Rows)
			{
				var historyItem = new BackupHistoryRow(row);
				if (this.LastBackupDate.HasValue == false ||
				    historyItem.BackupDate > this.LastBackupDate.Value)
				{
					this.LastBackupDate = historyItem.BackupDate;
				}

				this._backups.Add(historyItem);
				// Rows of any other type are listed but counted in neither total.
				this.FullBackupCount += historyItem.Type == BackupSetType.Database ? 1 : 0;
				this.LogBackupCount += historyItem.Type == BackupSetType.Log ? 1 : 0;
			}
		}

		private void ViewBackupHistoryTaskExecute()
		{
			var viewModel = new BackupHistoryViewModel(this);
			var view = new BackupHistoryView() { DataContext = viewModel };
			view.Show();
		}

		/// <summary>
		/// Runs the checks in a fixed order. The first failure sets Error and returns its message,
		/// so the later checks are skipped; Ok is set only when every check passes.
		/// </summary>
		private String CheckConnectionStatus()
		{
			// Reset first so that a failure before the database check leaves the history unread.
			this._databaseExists = false;
			// Builds a connection from the configured SQL login and password, separate from the
			// configuration's own connection string, which Refresh uses for the history query.
			var builder = new SqlConnectionStringBuilder()
			{
				DataSource = this.ServerInstanceName,
				InitialCatalog = this.DatabaseName,
				UserID = this.Configuration.Login,
				Password = this.Configuration.Password,
			};
			var connectionString = builder.ConnectionString;

			var checker = new SqlUserPermissionInspector(connectionString);
			if (checker.IsServerAccesible() == false)
			{
				this.ConnectionStatus = ValidationStatus.Error;
				return "The specified server is either offline or is not reachable from this location." + Environment.NewLine +
				       "Check that the server is online and configured to allow connections from the current address.";
			}

			if (checker.AreCredentialsValid() == false)
			{
				this.ConnectionStatus = ValidationStatus.Error;
				return "The specified username/password can not be used to access the database server." + Environment.NewLine +
				       "Please open up the configuration page to fix this problem.";
			}

			if (checker.DatabaseExists(this.DatabaseName) == false)
			{
				this.ConnectionStatus = ValidationStatus.Error;
				return String.Format("The database \"{0}\" can not be found on the server." + Environment.NewLine +
				       "Check that the database has not been deleted, and that it is online.", 
				       this.DatabaseName);
			}
			// Set before the permission checks, so a user who lacks backup rights still has the
			// history read.
			this._databaseExists = true;


			var canBackup = checker.CanPerformBackup();
			var canReadWriteTables = checker.CanReadWriteToTables();
			// Table read/write rights are required only when the configuration uses the tool's own
			// schedule.
			if (canBackup == false || (this.Configuration.UseDbToolSchedule && canReadWriteTables == false))
			{
				this.ConnectionStatus = ValidationStatus.Error;
				return "The selected user lacks the needed permissions to perform backup.";
			}

			if (checker.CanVerifyBackup() == false)
			{
				this.ConnectionStatus = ValidationStatus.Error;
				return "The selected user lacks the needed permissions verify backup integrity.";
			}

			var backupHistory = new BackupStatusFetcher(connectionString, this.DatabaseName);
			if(backupHistory.SupportsLogBackup() == false)
			{
				this.ConnectionStatus = ValidationStatus.Error;
				return "The specified database is not configured to perform log backups." + Environment.NewLine +
				       "Change the recovery model to 'Full'";
			}

			this.ConnectionStatus = ValidationStatus.Ok;
			return "The backup task is correctly configured.";
		}

		private void PerformBackupExecute()
		{
			// The dialog service is resolved once for the view model and again to show the dialog,
			// with the parent view model as owner.
			var viewModel = new PerformBackupViewModel(this.Configuration, ServiceLocator.Resolve<IDialogService>());
			var owner = this._parentViewModel;
			ServiceLocator.Resolve<IDialogService>().ShowDialog(owner, viewModel);

			// Runs after ShowDialog returns, so the parent re-runs its initialization after every
			// backup dialog.
			this._parentViewModel.InitializeViewModelCommand.Execute(null);
		}

		private Boolean CanPerformBackup()
		{
			return true;
		}
	}
}
