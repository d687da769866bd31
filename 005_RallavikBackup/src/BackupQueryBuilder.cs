/*
 * Produces the T-SQL text and the matching parameter list for a full, log or differential backup
 * to one disk file. GenerateBackupQuery picks the statement and GenerateBackupParameters supplies
 * the four named values it uses, so the two must be used together on one command. Every statement
 * appends to the file with NOINIT, sets a retention period, reports progress every 10 percent and
 * verifies checksums.
 */
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
  public class BackupQueryBuilder
  {
    private readonly int _backupRetentionDays;
    private readonly string _backupFileName;
    private readonly bool _differentialBackup;
    private readonly BackupActionType _backupType;
    private readonly string _backupsetName;
    private readonly string _databaseName;

    /// <summary>
    /// The differential flag defaults to false; when true, it takes precedence over backupType.
    /// </summary>
    public BackupQueryBuilder(string databaseName, BackupActionType backupType, string backupsetName, int backupRetentionDays, string backupFileName, bool differentialBackup = false)
    {
      _databaseName = databaseName;
      _backupType = backupType;
      _backupsetName = backupsetName;
      _backupRetentionDays = backupRetentionDays;
      _backupFileName = backupFileName;
      _differentialBackup = differentialBackup;
    }

    public string GenerateBackupQuery()
    {
      // A differential request always backs up the whole database with DIFFERENTIAL, whatever
      // backupType holds.
      if (_differentialBackup) return "BACKUP DATABASE @databaseName TO DISK = @filePath\nWITH RETAINDAYS = @retentionDays , NOFORMAT ,\nNOINIT , NAME = @backupSetName , SKIP , NOREWIND , NOUNLOAD , STATS = 10 ,\nCHECKSUM, DIFFERENTIAL";

      string queryTemplate;
      switch (_backupType)
      {
        case BackupActionType.Database:
          queryTemplate = "BACKUP DATABASE @databaseName TO DISK = @filePath\nWITH RETAINDAYS = @retentionDays , NOFORMAT ,\nNOINIT , NAME = @backupSetName , SKIP , NOREWIND , NOUNLOAD , STATS = 10 ,\nCHECKSUM";
          break;
        case BackupActionType.Log:
          queryTemplate =
          @"BACKUP LOG @databaseName TO DISK = @filePath
WITH RETAINDAYS = @retentionDays , NOFORMAT , NOINIT , NAME = @backupSetName , SKIP ,
NOREWIND , NOUNLOAD , STATS = 10 , CHECKSUM";
          break;
        default:
          // Any other action type stops here with NotSupportedException.
          throw new System.NotSupportedException("File backup is not supported.");
      }
      return queryTemplate;
    }

    public IEnumerable<SqlParameter> GenerateBackupParameters()
    {
      // These four names must match the placeholders in every template above. Retention days is
      // passed as an integer.
      return new List<SqlParameter>
               {
                 new SqlParameter("@databaseName", _databaseName),
                 new SqlParameter("@filePath", _backupFileName),
                 new SqlParameter("@retentionDays", _backupRetentionDays),
                 new SqlParameter("@backupSetName", _backupsetName)
               };
    }
  }
}
