namespace Rallavik.Backup.ConfigurationTool.ViewModel
{
    /// <summary>
    /// Smart: the scheduled full/log backup into the rotation files; Copy: a copy-only backup to a chosen file.
    /// </summary>
    public enum BackupMode
    {
        Smart,
        Copy
    }
}
