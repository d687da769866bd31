/*
 * Names the SQL Server error numbers the backup code checks for.
 */
namespace Rallavik.Backup
{
  public class BackupErrorCodes
  {
    public const int CannotOpenBackupDevice = 3201;
    public const int PermissionNotGranted = 262;
    public const int SimpleRecoveryModelLogBackupError = 4208;
  }
}
