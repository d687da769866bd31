namespace Rallavik.Backup.ConfigurationTool
{
    /// <summary>
    /// Outcome of a backup task's configuration check; Unknown until the check has run.
    /// </summary>
    public enum ValidationStatus
    {
        Unknown,
        Ok,
        Error
    }
}
