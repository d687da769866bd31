/*
 * Numbers the kinds of backup set. Incremental and Differential share the value 2, so they compare
 * equal.
 */
namespace Rallavik.Backup
{
    public enum BackupSetType
    {
        Database = 1,

        Differential = 2,

        Incremental = 2,

        Log = 3,

        FileOrFileGroup = 4,

        FileOrFileGroupDifferential = 5,
    }
}
