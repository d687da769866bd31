/*
 * Backs a WPF restore dialog. The user picks a source, either a chosen .bak file or a database
 * whose backup file location is looked up, and a destination, either a new name or an existing
 * database. The user then ticks restore points loaded from that backup's history. Each
 * RestorePoint reports changes to its Checked flag back through IRestorePointHandler, and the view
 * model then adjusts the other points. PerformRestore confirms with the user, runs the restorer in
 * the background up to the highest ticked position, polls its progress every second, then
 * refreshes the database lists and closes the dialog.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;
using Rallavik.Backup.ConfigurationTool.MVVM;
using Rallavik.Backup.ConfigurationTool.Service;
using log4net;

namespace Rallavik.Backup.ConfigurationTool.ViewModel
{
	public class RestoreDatabaseViewModel : DialogViewModelBase, IRestorePointHandler
	{
		/// <summary>
		/// Compared against SqlException.Number in three handlers to show a message about an
		/// unreachable backup file instead of the generic error text.
		/// </summary>
		private const int BackupNotFound = 3201;
		private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
		private readonly string _connectionString;
		private readonly IDialogService _dialogService;
		private string _backupSourceFileName;
		private ObservableCollection<string> _databases;
		private ObservableCollection<string> _databasesWithBackup;
		private string _destinationDatabaseName;
		/// <summary>
		/// Re-entrancy guard. HandleCheckedChanged sets Checked on other points, and each of those
		/// setters calls HandleCheckedChanged again. The flag makes those nested calls return at
		/// once.
		/// </summary>
		private bool _ignoreCheckChanged;
		private bool _isBusy;
		/// <summary>
		/// Starts empty so BackupSetSelected and ClearRestorePoints work before any history is
		/// loaded. PopulateRestoreSourceGrid replaces this instance, while the clear paths empty it
		/// in place.
		/// </summary>
		private ObservableCollection<RestorePoint> _restorePoints = new ObservableCollection<RestorePoint>();
		private RestoreDestinationType _restoreDestinationType;
		private RestoreSourceType _restoreSourceType;
		private string _selectedRestoreDestination;
		private string _selectedRestoreSource;
		private bool _success;
		/// <summary>
		/// Created anew for each restore in PerformRestore and then read by CheckProgress and
		/// CancelExecute. It stays null until the first restore starts.
		/// </summary>
		private DatabaseRestorer _databaseRestorer;
		private DialogViewModelBase _openCloseView;
		private int _restoreProgress;

		/// <summary>
		/// Only the connection string is checked for null. InitDialogInputData builds
		/// OpenCloseView, whose commands later close the dialog.
		/// </summary>
		public RestoreDatabaseViewModel(string connectionString, IDialogService dialogService)
		{
			if (connectionString == null)
				throw new ArgumentNullException("connectionString");
			
			_connectionString = connectionString;
			_dialogService = dialogService;
			InitDialogInputData();
		}

		public string BackupSourceFileName
		{
			get { return _backupSourceFileName; }
			set
			{
				_backupSourceFileName = value;
				RaisePropertyChanged("BackupSourceFileName");
				// Each assignment reloads the restore points from the new path. A missing or null
				// path empties the list.
				UpdateRestorePoints(_backupSourceFileName);
			}
		}

		private bool CanRestore
		{
			// Gates PerformRestoreCommand. It needs a non-blank source for the current source
			// type, a non-blank destination and at least one ticked point.
			get { return IsSourceSelected() && IsDestinationSelected() && BackupSetSelected(); }
		}

		public ObservableCollection<string> Databases
		{
			get { return _databases; }
			set
			{
				_databases = value;
				RaisePropertyChanged("Databases");
			}
		}

		public ObservableCollection<string> DatabasesWithABackup
		{
			get { return _databasesWithBackup; }
			set
			{
				_databasesWithBackup = value;
				RaisePropertyChanged("DatabasesWithABackup");
			}
		}

		public string DestinationDatabaseName
		{
			get { return _destinationDatabaseName; }
			set
			{
				_destinationDatabaseName = value;
				RaisePropertyChanged("DestinationDatabaseName");
			}
		}

		public ICommand InitializeViewModelCommand
		{
			// Always enabled. It fills both database lists.
			get { return new AsyncDelegateCommand(GetDatabases, CanGetDatabases); }
		}

		public bool IsBusy
		{
			get { return _isBusy; }
			set
			{
				_isBusy = value;
				RaisePropertyChanged("IsBusy");
			}
		}

		public ICommand PerformRestoreCommand
		{
			get { return new AsyncDelegateCommand(PerformRestore, x => CanRestore); }
		}

		public string RestoreBackupTitle
		{
			get { return "Restore database"; }
		}

		public RestoreDestinationType RestoreDestinationType
		{
			get { return _restoreDestinationType; }
			set
			{
				_restoreDestinationType = value; 
				RaisePropertyChanged("RestoreDestinationType");
			}
		}

		public ObservableCollection<RestorePoint> RestorePoints
		{
			get { return _restorePoints; }
			set
			{
				_restorePoints = value;
				RaisePropertyChanged("RestorePoints");
			}
		}

		public int RestoreProgress
		{
			get { return _restoreProgress; }
			set
			{
				_restoreProgress = value;
				 RaisePropertyChanged("RestoreProgress"); 
			}
		}

		public RestoreSourceType RestoreSourceType
		{
			get { return _restoreSourceType; }
			set
			{
				_restoreSourceType = value;
				RaisePropertyChanged("RestoreSourceType");
			}
		}

		public ICommand SelectBakFileCommand
		{
			get { return new RelayCommand(SelectBakFileExecute); }
		}

		public string SelectedRestoreDestination
		{
			get { return _selectedRestoreDestination; }
			set
			{
				_selectedRestoreDestination = value;
				RaisePropertyChanged("SelectedRestoreDestination");
			}
		}

		public string SelectedRestoreSource
		{
			get { return _selectedRestoreSource; }
			set
			{
				_selectedRestoreSource = value;
				RaisePropertyChanged("SelectedRestoreSource");
				// Selecting a database source looks up the location of its backup file and loads
				// that file's history. If the location is blank, the list is emptied.
				if (RestoreSourceType == RestoreSourceType.Database && _selectedRestoreSource != null)
				{
					var fileName = BackupFileLocator.GetBackupFileLocation(_connectionString, SelectedRestoreSource);
					if (!string.IsNullOrWhiteSpace(fileName))
					{
						try
						{
							DataTable backupDataTable = BackupHistoryFetcher.FetchBackupHistory(fileName, _connectionString);
							PopulateRestoreSourceGrid(backupDataTable);
						}
						catch (SqlException ex)
						{
							// Cleared in place and announced, so a failed lookup leaves no stale
							// points from the previous selection.
							_restorePoints.Clear();
							RaisePropertyChanged("RestorePoints");

							if (ex.Number == BackupNotFound)
							{
								_dialogService.ShowMessageBox(this, string.Format("The backup file was not found at the specified location, \"{0}\". \r\nThis is caused by removal of the backup file. If you want to restore the database, you will have to locate the backup from another source (if one exists).", fileName), "Failed to locate database backup file", MessageBoxButton.OK, MessageBoxImage.Error);
								return;
							}
							
							// Any SQL error other than the missing-file number, and any non-SQL
							// exception, propagates out of this property setter to whoever
							// assigned it.
							throw;
						}
					}
					else
					{
						_restorePoints.Clear();
						RaisePropertyChanged("RestorePoints");
					}
				}
			}
		}

		/// <summary>
		/// Called from RestorePoint.Checked with that point's Position. It adjusts the other points
		/// so the ticked set stays contiguous from the clicked point back to the nearest full
		/// backup.
		/// </summary>
		public void HandleCheckedChanged(int backupPosition)
		{
			if (_ignoreCheckChanged)
				return;

			try
			{
				_ignoreCheckChanged = true;

				// Walks points from the highest Position down. Points after the clicked one are
				// always unchecked. Earlier points stay checked only until the first full (Database) point
				// at or below the clicked one is passed; everything older is unchecked. Example:
				// positions 1 Database, 2 Database, 3 Log, click 3 → 3 unchanged, 2 checked, then 1
				// unchecked.
				int latestCheckedBackup = -1;
				// Sorted into an array snapshot before the loop, so the ordering is fixed while
				// points are changed.
				RestorePoint[] orderedList = RestorePoints.OrderByDescending(p => p.Position).ToArray();

				foreach (RestorePoint point in orderedList)
				{
					if (point.Position > backupPosition)
					{
						point.Checked = false;
						continue;
					}

					if (point.Position == backupPosition)
					{
						// The clicked point's own Checked value is left as the user set it, but it
						// still counts as the Database boundary.
						if (point.BackupType == BackupSetType.Database)
							latestCheckedBackup = point.Position;

						continue;
					}

					// Until a Database point has been seen, each earlier point is checked. Once one
					// has been seen, the rest are unchecked.
					point.Checked = latestCheckedBackup < 0;

					if (point.BackupType == BackupSetType.Database)
						latestCheckedBackup = point.Position;
				}
			}
			finally
			{
				_ignoreCheckChanged = false;
			}
		}

		private bool BackupSetSelected()
		{
			// False on an empty list, which disables the restore command.
			return _restorePoints.Any(p => p.Checked);
		}

		private bool IsDestinationSelected()
		{
			return !string.IsNullOrWhiteSpace(GetDestination());
		}

		private bool IsSourceSelected()
		{
			return !string.IsNullOrWhiteSpace(GetSource());
		}

		private bool CanGetDatabases(object obj)
		{
			return true;
		}

		/// <summary>
		/// Database enumeration runs on a worker task. After the await, the collections are built
		/// and assigned back on the caller's context. Any exception becomes the generic message
		/// box, and IsBusy is cleared in finally.
		/// </summary>
		private async Task GetDatabases(object arg)
		{
			IsBusy = true;

			try
			{
				IEnumerable<string> sortedDatabaseList = null;
				await Task.Factory.StartNew(() =>
				{
					Logger.Debug("Attempting to get databases");
					Logger.Debug("Connection has been authenticated. Getting database list.");
					if (_connectionString == null)
						return;
					IList<string> databaseList = new DatabaseEnumerator(_connectionString).ListDatabases();
					// OrderBy is lazy, so the list is sorted again each time it is enumerated,
					// once below and once in Intersect.
					sortedDatabaseList = databaseList.OrderBy(database => database);
				});

				var databases = new ObservableCollection<string>();
				var databasesWithABackup = new ObservableCollection<string>();

				if (sortedDatabaseList != null)
				{
					foreach (var database in sortedDatabaseList)
					{
						databases.Add(database);
					}
					Databases = databases;

					// This lookup runs after the await, on the calling thread rather than the
					// worker.
					var availableDatabaseBackups = BackupFileLocator.DatabasesWithABackup(_connectionString);

					// Intersect keeps the order of the first sequence and drops duplicates, so
					// this list stays alphabetical.
					foreach (var database in sortedDatabaseList.Intersect(availableDatabaseBackups))
					{
						databasesWithABackup.Add(database);
					}
					DatabasesWithABackup = databasesWithABackup;
				}
			}
			catch (Exception ex)
			{
				_dialogService.ShowMessageBox(this, "An unexpected error occured. This means that there is additional work to ensure the application works as intended. The reported error is: " + ex, "An error occured", MessageBoxButton.OK, MessageBoxImage.Error);
			}
			finally
			{
				IsBusy = false;
			}
		}

		private void SelectBakFileExecute()
		{
			try
			{
				// If the dialog is cancelled or returns a blank path, the method returns and the
				// existing restore points are left untouched.
				string selectedFile = _dialogService.ShowOpenFileDialog(this, "Select backup file", ".bak");
				if (string.IsNullOrWhiteSpace(selectedFile))
					return;

				BackupSourceFileName = selectedFile;
				UpdateRestorePoints(selectedFile);
			}
			catch(Exception exc)
			{
				ShowDefaultErrorMessage(exc);
			}
		}

		private void UpdateRestorePoints(string fileName)
		{
			// File.Exists returns false for null or unreadable paths as well, so all of these
			// cases clear the list. The collection raises its own change notification.
			if (!File.Exists(fileName))
			{
				ClearRestorePoints();
				return;
			}

			try
			{
				var backupHistory = BackupHistoryFetcher.FetchBackupHistory(fileName, _connectionString);
				PopulateRestoreSourceGrid(backupHistory);
			}
			catch (SqlException sqlExc)
			{
				// The file is visible to this process but not to the SQL Server instance, hence
				// the advice about network shares.
				if (sqlExc.Number == BackupNotFound)
					_dialogService.ShowMessageBox(this, "Sql server can not access the backup file at the specified location, which is often the case with network shares. Move the backup file to a appropriate folder before trying to restore it.", "Invalid restore source location", MessageBoxButton.OK, MessageBoxImage.Error);
				else
					ShowDefaultErrorMessage(sqlExc);
			}
			catch (Exception exc)
			{
				ShowDefaultErrorMessage(exc);
			}
		}

		private void ClearRestorePoints()
		{
			_restorePoints.Clear();
		}

		private void ShowDefaultErrorMessage(Exception exc)
		{
			_dialogService.ShowMessageBox(this, "An unexpected error occured. This means that there is additional work to ensure the application works as intended. The reported error is: " + exc, "An error occured", MessageBoxButton.OK, MessageBoxImage.Error);
		}

		/// <summary>
		/// Builds a fresh collection with this view model as each point's handler. It then swaps
		/// the field and raises the change, so bindings attach to the new instance.
		/// </summary>
		private void PopulateRestoreSourceGrid(DataTable backupData)
		{
			var restorePoints = new ObservableCollection<RestorePoint>();

			foreach(DataRow row in backupData.Rows)
			{
				restorePoints.Add(new RestorePoint(row, this));
			}

			_restorePoints = restorePoints;
			RaisePropertyChanged("RestorePoints");
		}

		private async Task PerformRestore(object arg)
		{
			// Source and destination are resolved once, before any prompt, and the same values are
			// used for the checks, the restore and the messages.
			var destination = GetDestination();
			var restoreSource = GetSource();

			IsBusy = true;
			try
			{
				if (_dialogService.ShowMessageBox(this, "This will restore the database. Do you want to proceed?", "Confirm database restore", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
				{
					// A second confirmation is shown only when the destination already exists.
					// Answering anything but Yes returns without restoring, and IsBusy is still
					// cleared in finally.
					if(DatabaseExists(destination, _connectionString))
						if(_dialogService.ShowMessageBox(this, "The specified database does already exist. All data in the database will be overwritten, and any changes not backed up will be lost.\r\n\r\nAre you sure you want to proceed?", "Confirm database replacement", MessageBoxButton.YesNo, MessageBoxImage.Warning) != MessageBoxResult.Yes)
							return;

					_databaseRestorer = new DatabaseRestorer(_connectionString);

					// The restore runs up to the highest ticked Position. If none is ticked, Max
					// throws InvalidOperationException, which the general catch reports as a
					// restore failure.
					short maxPosition = _restorePoints.Where(p => p.Checked).Max(p => p.Position);

					// A SqlException thrown inside the task is swallowed here, so no success box
					// appears. Other exceptions surface at the await and reach the catch blocks
					// below.
					Task restore = Task.Factory.StartNew(() =>
					{
						try
						{
							_databaseRestorer.Restore(restoreSource, maxPosition, destination);
							_success = true;
						}
						catch (SqlException)
						{
						}
					});

					// A DispatcherTimer ticks on the UI thread. While the restore is awaited, it
					// copies CurrentProgress into RestoreProgress once per second.
					var timer = new DispatcherTimer
					{
						Interval = new TimeSpan(0, 0, 0, 1)
					};

					timer.Tick += CheckProgress;
					timer.Start();

					await restore;

					timer.Stop();
					timer.Tick -= CheckProgress;

					// Refreshes the database lists so a newly restored database appears among
					// them.
					await Task.Factory.StartNew(() => GetDatabases(null));

					if (_success)
						_dialogService.ShowMessageBox(this, string.Format("The database {0} was successfully restored.", destination), "Restore database succeded.", MessageBoxButton.OK, MessageBoxImage.Information);
					// Closes the dialog once the restore task has finished, whether or not
					// _success was set.
					OpenCloseView.OKCommand.Execute(null);
				}
			}
			catch (SqlException exc)
			{
				// This variant names the resolved source path in its message.
				if (exc.Number == BackupNotFound)
					_dialogService.ShowMessageBox(this, string.Format("The backup file was not found at the specified location, \"{0}\". \r\nThis is caused by removal of the backup file. If you want to restore the database, you will have to locate the backup from another source (if one exists).", restoreSource), "Failed to locate database backup file", MessageBoxButton.OK, MessageBoxImage.Error);
				else
					ShowDefaultRestoreError(destination, exc);
			}
			catch(Exception exc)
			{
				ShowDefaultRestoreError(destination, exc);
			}
			finally
			{
				IsBusy = false;
			}
		}

		private void CheckProgress(object sender, EventArgs e)
		{
			// Timer handler. It relies on _databaseRestorer having been assigned before the timer
			// starts.
			RestoreProgress = _databaseRestorer.CurrentProgress;
		}

		private void ShowDefaultRestoreError(string destination, Exception exc)
		{
			_dialogService.ShowMessageBox(this, string.Format("The restore of database {0} failed. The reason for the failure was {1}", destination, exc), "Restore database failed.", MessageBoxButton.OK, MessageBoxImage.Error);
		}

		private bool DatabaseExists(string destination, string connectionString)
		{
			// Delegates the existence check to SqlUserPermissionInspector using the same
			// connection string.
			return new SqlUserPermissionInspector(connectionString).DatabaseExists(destination);
		}

		private string GetSource()
		{
			// Also called from CanRestore, so an unsupported enum value throws from the command's
			// can-execute check, not only during a restore.
			switch (RestoreSourceType)
			{
				case RestoreSourceType.BakFile: 
					return BackupSourceFileName;
				case RestoreSourceType.Database: 

					if (!string.IsNullOrWhiteSpace(SelectedRestoreSource))
						return GetDataBaseBackupFile(SelectedRestoreSource);
					// An empty string makes IsSourceSelected false.
					return string.Empty;

				default: 
					throw new NotSupportedException("This should not happen.");
			}
		}

		private string GetDestination()
		{
			// NewDatabase uses the typed name, and ExistingDatabase uses the selection from the
			// list.
			switch (RestoreDestinationType)
			{
				case RestoreDestinationType.NewDatabase: 
					return DestinationDatabaseName;
				case RestoreDestinationType.ExistingDatabase: 
					return SelectedRestoreDestination;
				default: throw new NotSupportedException("This should not happen.");
			}
		}

		private string GetDataBaseBackupFile(string selectedRestoreSource)
		{
			if (_connectionString == null)
				return string.Empty;

			return BackupFileLocator.GetBackupFileLocation(_connectionString, selectedRestoreSource);
		}

		#region DIALOG INPUT DATA

		public DialogViewModelBase OpenCloseView
		{
			get { return _openCloseView; }
			private set
			{
				// The property change is raised only when a different instance is assigned.
				if (!ReferenceEquals(_openCloseView, value))
				{
					_openCloseView = value;
					RaisePropertyChanged(() => OpenCloseView);
				}	

			}
		}

		public void InitDialogInputData()
		{
			// OKToClose is installed as the input check that runs when the dialog is confirmed.
			OpenCloseView = new DialogViewModelBase();
			if (_openCloseView != null)
				_openCloseView.EvaluateInputData = OKToClose;
		}

		bool OKToClose(out List<string> listMsgs)
		{
			// Always allows closing and reports no messages.
			listMsgs = new List<string>();
			return true;
		}

		#endregion

		#region -------------- COMMAND ---------------
		public ICommand CancelCommand
		{
			get { return new RelayCommand(CancelExecute); }
		}

		private void CancelExecute()
		{
			// When no restore is running, the dialog closes. When one is running, the restorer is
			// cancelled only after the user confirms.
			if (!IsBusy)
			{
				OpenCloseView.CancelCommand.Execute(null);
				return;
			}

			if (MessageBoxResult.No == _dialogService.ShowMessageBox(this, "Do you want to cancel restore?", "Cancel", MessageBoxButton.YesNo, MessageBoxImage.Question))
				return;

			// If IsBusy is true only because GetDatabases is running, no restorer exists yet.
			// Confirming then does nothing and the dialog stays open.
			if (_databaseRestorer != null)
			{
				_databaseRestorer.Cancel(); 
				OpenCloseView.CancelCommand.Execute(null);
			}
		}
		#endregion
	}

	/// <summary>
	/// One backup set from the history table, bindable in the grid. It forwards every change of
	/// Checked to its handler.
	/// </summary>
	public class RestorePoint : ObservableObject
	{
		private readonly IRestorePointHandler _restorePointHandler;
		private readonly short _position;
		private DateTime _backupDate;
		private BackupSetType _backupType;
		private bool _checked;
		private string _description;
		private string _name;

		public RestorePoint(DataRow backupData, IRestorePointHandler restorePointHandler)
		{
			// The handler is stored before Checked is first set below, because that setter calls
			// it.
			_restorePointHandler = restorePointHandler;

			if (backupData == null)
				throw new ArgumentNullException("backupData");
			// Runs before _position is assigned, so the handler receives position 0. At that
			// moment it unchecks every point above position 0 in the list currently shown.
			Checked = false;
			// Unboxing needs the exact column types, byte for BackupType and short for Position. A
			// DBNull or a different type throws InvalidCastException.
			BackupType = (BackupSetType) (byte) backupData["BackupType"];
			BackupDate = (DateTime) backupData["BackupFinishDate"];
			Name = (string) backupData["BackupName"];
			Description = (string) backupData["BackupTypeDescription"];

			_position = (short) backupData["Position"];
		}

		public bool Checked
		{
			get { return _checked; }
			set
			{
				_checked = value; 
				RaisePropertyChanged("Checked");
				// Notifies the handler on every assignment, even one that leaves the value
				// unchanged.
				_restorePointHandler.HandleCheckedChanged(Position);
			}
		}

		public string Name
		{
			get { return _name; }
			set
			{
				_name = value;
				RaisePropertyChanged("Name");
			}
		}

		public DateTime BackupDate
		{
			get { return _backupDate; }
			set
			{
				_backupDate = value;
				RaisePropertyChanged("BackupDate");
			}
		}

		public BackupSetType BackupType
		{
			get { return _backupType; }
			set
			{
				_backupType = value;
				RaisePropertyChanged("BackupType");
			}
		}

		public string Description
		{
			get { return _description; }
			set
			{
				_description = value;
				RaisePropertyChanged("Description");
			}
		}

		/// <summary>
		/// Read-only after construction. HandleCheckedChanged orders the points by this value, and
		/// PerformRestore passes the highest ticked one to the restorer.
		/// </summary>
		public short Position
		{
			get { return _position; }
		}
	}
}
