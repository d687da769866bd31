/*
 * Runs a database backup from a dialog. The user picks smart mode or copy mode, and copy mode
 * needs a .bak path in an existing directory. PerformBackup runs the chosen executor on a
 * background task while a one-second dispatcher timer copies its progress into BackupProgress. The
 * _executor field connects the task, the timer and cancellation, and it stays null until the task
 * creates it. When a run ends, a result message is shown and OpenCloseView's OK command closes the
 * dialog, while cancelling goes through OpenCloseView's cancel command.
 */
namespace Rallavik.Backup.ConfigurationTool.ViewModel;

using System;
using System.Data.SqlClient;
using System.IO;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;

using log4net;

using Rallavik.Backup.ConfigurationTool.MVVM;
using Rallavik.Backup.ConfigurationTool.Service;
using Rallavik.Service;

public class PerformBackupViewModel : DialogViewModelBase
{
    private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod()!.DeclaringType!);
    private readonly BackupConfiguration _configuration;
    private readonly IDialogService _dialogService;
    private readonly string _title;
    private BackupMode _backupMode;
    private int _backupProgress;
    private string _databaseCopyPath;
    private IBackupExecutor _executor;
    private bool _isBusy;
    private bool _success;
    private DialogViewModelBase _openCloseView;

    public PerformBackupViewModel(BackupConfiguration configuration, IDialogService dialogService)
    {
        if (configuration is null)
        {
            throw new ArgumentNullException(nameof(configuration));
        }

        _configuration = configuration;
        _dialogService = dialogService;
        _title = "Backup " + configuration.DatabaseName;

        // Smart mode needs no file path, so a new dialog can start a backup straight away.
        this.BackupMode = BackupMode.Smart;
        
        InitDialogInputData();
    }

    /// <summary>
    /// This is derived from mode, path and busy state, so every setter that changes one of those
    /// raises a change notification for BackupEnabled as well.
    /// </summary>
    public bool BackupEnabled => CanPerformBackup() && !this.IsBusy;

    public BackupMode BackupMode
    {
        get
        {
            return _backupMode;
        }

        set
        {
            if (_backupMode != value)
            {
                _backupMode = value;
                this.RaisePropertyChanged(nameof(this.BackupMode));
                // CanSelectFileName and BackupEnabled both read the mode, so bindings to them have
                // to be told to refresh when it changes.
                this.RaisePropertyChanged(nameof(this.CanSelectFileName));
                this.RaisePropertyChanged(nameof(this.BackupEnabled));
            }
        }
    }

    public int BackupProgress
    {
        get
        {
            return _backupProgress;
        }

        set
        {
            // The change is raised even when the value is the same, because the timer writes this
            // value on every tick.
            _backupProgress = value;
            this.RaisePropertyChanged(nameof(this.BackupProgress));
        }
    }

    public bool CanSelectFileName => _backupMode == BackupMode.Copy && !this.IsBusy;

    public string DatabaseCopyPath
    {
        get
        {
            return _databaseCopyPath;
        }

        set
        {
            _databaseCopyPath = value;
            this.RaisePropertyChanged(nameof(this.DatabaseCopyPath));
            this.RaisePropertyChanged(nameof(this.BackupEnabled));
        }
    }

    public bool IsBusy
    {
        get
        {
            return _isBusy;
        }

        set
        {
            _isBusy = value;
            this.RaisePropertyChanged(nameof(this.IsBusy));
            this.RaisePropertyChanged(nameof(this.BackupEnabled));
            this.RaisePropertyChanged(nameof(this.CanSelectFileName));
        }
    }

    public ICommand PerformBackupCommand => new AsyncDelegateCommand(this.PerformBackup, this.CanPerformBackup);

    public string PerformBackupTitle => _title;

    public ICommand SelectFileNameCommand => new RelayCommand(this.SelectFileNameExecute, () => this.BackupMode == BackupMode.Copy);

    private void SelectFileNameExecute()
    {
        // A null or empty result means the dialog was dismissed, so the previous path is kept.
        string saveFilePath = _dialogService.ShowSaveFileDialog(this, "Select where to put the backup", ".bak");

        if (!string.IsNullOrEmpty(saveFilePath))
        {
            this.DatabaseCopyPath = saveFilePath;
        }
    }

    /// <summary>
    /// Copy mode needs an existing directory and a .bak extension, compared in lowercase. For
    /// example, "D:\x\db.BAK" passes when D:\x exists, but "D:\x\db.bak2" fails, and a bare root
    /// like "C:\" gives a null directory and fails.
    /// </summary>
    private bool CanPerformBackup(object? state = null)
    {
        if (this.BackupMode == BackupMode.Smart)
        {
            return true;
        }

        if (string.IsNullOrEmpty(this.DatabaseCopyPath))
        {
            return false;
        }

        string? directory = Path.GetDirectoryName(this.DatabaseCopyPath);
        if (directory is null)
        {
            return false;
        }

        return Directory.Exists(directory) && Path.GetExtension(this.DatabaseCopyPath).ToLower().Equals(".bak");
    }

    private async Task PerformBackup(object? state)
    {
        try
        {
            this.IsBusy = true;

            // The backup runs off the UI thread so the dialog and the progress timer stay
            // responsive; a SqlException is logged here, leaving _success false so an error
            // message appears instead of the success message and the dialog still closes.
            var backupTask = Task.Factory.StartNew(() =>
            {
                try
                {
                    // The executor is stored before Backup starts so that the progress timer and
                    // CancelBackupExecute can reach the running instance.
                    _executor = this.CreateBackupExecutor(this.BackupMode);
                    _executor.Backup();
                    _success = true;
                }
                catch (SqlException ex)
                {
                    Logger.Error("The backup failed.", ex);
                }
            });

            var backupProgressTimer = new DispatcherTimer();
            // Progress is polled once per second on the UI thread, so BackupProgress is always
            // updated from the dispatcher.
            backupProgressTimer.Interval = new TimeSpan(0, 0, 0, 1);
            backupProgressTimer.Tag = backupTask;
            backupProgressTimer.Tick += this.CheckProgress;
            backupProgressTimer.Start();

            await backupTask;

            // The timer is stopped and unhooked before any message box appears, so no progress
            // ticks run once the backup has finished.
            backupProgressTimer.Stop();
            backupProgressTimer.Tick -= this.CheckProgress;

            if (_success)
            {
                _dialogService.ShowMessageBox(this, "The backup was successfully performed.", "Backup complete", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            else if (this.OpenCloseView.DialogCloseResult != false)
            {
                // A run the user cancelled has closed the dialog already; no message then.
                _dialogService.ShowMessageBox(this, "The backup failed. See the log for details.", "Backup failed", MessageBoxButton.OK, MessageBoxImage.Error);
            }

            // This line closes the dialog on both success and ordinary failure. Only an exception
            // from the steps above skips it.
            this.OpenCloseView.OKCommand.Execute(null);
        }
        catch(Exception ex)
        {
            _dialogService.ShowMessageBox(this, "An error occured: " + ex, "An error occured", MessageBoxButton.OK, MessageBoxImage.Error);
            // The exception is shown to the user and then rethrown to the caller of the command,
            // with IsBusy reset in the finally block.
            throw;
        }
        finally
        {
            // Clearing the flag here re-enables the backup and file-selection controls on every
            // exit path.
            this.IsBusy = false;
        }
    }

    private void CheckProgress(object sender, EventArgs e)
    {
        try
        {
            // A tick can arrive before the background task has assigned _executor. The resulting
            // exception is caught and logged as a warning, and BackupProgress keeps its last
            // value.
            this.BackupProgress = _executor.CurrentProgress;
        }
        catch (Exception ex)
        {
            Logger.WarnFormat("An exception was thrown when checking progress. The encountered exception was: {0}", ex);
        }
    }

    private IBackupExecutor CreateBackupExecutor(BackupMode mode)
    {
        switch (mode)
        {
            case BackupMode.Smart:
                return new ScheduledBackupExecutor(_configuration, new DefaultDateTimeProvider());
            case BackupMode.Copy:
                return new CopyBackupExecutor(_configuration, this.DatabaseCopyPath);
            default:
                // Only Smart and Copy have executors, and any other mode fails inside the backup
                // task.
                throw new NotSupportedException();
        }
    }

    public DialogViewModelBase OpenCloseView
    {
        get
        {
            return _openCloseView;
        }

        set
        {
            // Assigning the same instance again raises no notification.
            if (_openCloseView == value)
            {
                return;
            }

            _openCloseView = value;
            RaisePropertyChanged(() => OpenCloseView);
        }
    }

    public ICommand CancelBackup => new RelayCommand(this.CancelBackupExecute);

    private void CancelBackupExecute()
    {
        // When no backup is running, the dialog is closed without asking.
        if (!this.IsBusy)
        {
            OpenCloseView.CancelCommand.Execute(null);
        }
        else
        {
            // Answering No leaves the backup running and the dialog open.
            if (MessageBoxResult.No == _dialogService.ShowMessageBox(this, "Do you want to cancel backup?", "Cancel", MessageBoxButton.YesNo, MessageBoxImage.Question))
            {
                return;
            }

            // If the task has not yet created an executor, nothing is cancelled and the dialog
            // stays open. The later failure message is skipped only when the dialog's close result
            // is false.
            if (_executor is not null)
            {
                _executor.Cancel();
                this.OpenCloseView.CancelCommand.Execute(null);
            }
        }
    }

    private void InitDialogInputData()
    {
        this.OpenCloseView = new DialogViewModelBase();
    }
}
