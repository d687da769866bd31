namespace Rallavik.Backup
{
    /// <summary>
    /// Specifies whether the backup action is a database, files or a transaction log backup.
    /// </summary>
    public enum BackupActionType
    {
        /// <summary>
        /// Values start at 0 by default: Database 0, Files 1, Log 2.
        /// </summary>
        Database,
        Files,
        Log

    }
}
