namespace Rallavik.Backup.ConfigurationTool.ViewModel
{
    /// <summary>
    /// Where a restore reads from: a chosen .bak file or the latest backup file of a database.
    /// </summary>
    public enum RestoreSourceType
    {
        BakFile,
        Database
    }

    /// <summary>
    /// Where a restore writes to: a new database or an existing one.
    /// </summary>
    public enum RestoreDestinationType
    {
        NewDatabase,
        ExistingDatabase
    }

    /// <summary>
    /// Told when a restore point is checked or unchecked.
    /// </summary>
    public interface IRestorePointHandler
    {
        void HandleCheckedChanged(int backupPosition);
    }
}
