namespace Rallavik.Backup
{
    /// <summary>
    /// Values 1 to 3 match the recovery model codes SQL Server reports, so 0 is not a valid model.
    /// </summary>
    public enum RecoveryModel
    {
        /// <summary>
        /// The Full recovery model fully logs all the transactions in the transaction log and supports all recovery features.
        /// Use in cases where there is zero tolerable data loss, and transactional consistency during the backup is paramount.
        /// </summary>
        Full = 1,

        /// <summary>
        /// The bulk-logged recovery model fully logs most transactions but minimally logs bulk operations (see topic Bulk-Logged Recovery Model for the list of bulk operations).
        /// Use during bulk operations to prevent bulk operations from filling the log, while maintaining the ability to recover up to the end of any log backup.
        /// </summary>
        BulkLogged = 2,

        /// <summary>
        /// The simple recovery model does not require a log backup. Log space is reused when no longer needed for transaction rollback, instance recovery, or any other operation.
        /// Use when you can afford to lose changes made since the last backup.
        /// </summary>
        Simple = 3,
    }
}
