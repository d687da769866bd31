/*
 * Restores a database from a backup file under a new name through the master connection. It asks
 * the server for its default data path, reads the backup's file list and headers, and builds the
 * RESTORE statement with RestoreQueryBuilder. SqlExecutor2 runs the statement, reports progress,
 * and can be cancelled while Restore runs.
 */
using System.Data.SqlClient;

namespace Rallavik.Backup
{
  public class DatabaseRestorer
  {
    private readonly string _masterConnectionString;
    private SqlExecutor2 _sqlExecutor;

    public DatabaseRestorer(string masterConnectionString)
    {
      _masterConnectionString = masterConnectionString;
    }

    public void Restore(string backupFilePath, int backupPosistion, string restoredDatabaseName)
    {
      var serverInspector = new ServerInspector(_masterConnectionString);
      var defaultFilePath = serverInspector.DetermineDefaultFilePath();

      BackupInfoAccessor backupInfoAccessor = new BackupInfoAccessor();
      BackupInfo backupInfo = backupInfoAccessor.GetBackupInfo(backupFilePath, backupPosistion, defaultFilePath, _masterConnectionString);

      // A requested position after the full set means a later set is restored on top of it. A
      // request of 4 with the full set at 3 passes 3 and 4, while a request of 3 passes 3 and -1.
      bool hasDifferentBackupPosition = backupInfo.FullBackupPosition < backupPosistion;
      var restoreQuery = new RestoreQueryBuilder(restoredDatabaseName, backupFilePath, backupInfo.FullBackupPosition,
                                                 hasDifferentBackupPosition
                                                   ? backupPosistion
                                                   : -1, new DatabaseFileLocationRedirectInfo(backupInfo.DatabaseFolder));
      // Every file from the backup's file list goes to the builder, which also gets the default
      // folder.
      restoreQuery.DatabaseFileRelocate = backupInfo.Files;
      _sqlExecutor = new SqlExecutor2(_masterConnectionString, new SqlQuery(restoreQuery.GetQuery()));
      using (_sqlExecutor)
      {
        _sqlExecutor.ProgressUpdated += SqlExecutorOnProgressUpdated;
        _sqlExecutor.Execute();
      }
    }

    private void SqlExecutorOnProgressUpdated(object sender, ProgressEventArgs progressEventArgs)
    {
      // Updated from the server's percent messages during Execute.
      CurrentProgress = progressEventArgs.PercentComplete;
    }

    public int CurrentProgress { get; private set; }

    public void Cancel()
    {
      _sqlExecutor.Cancel();
    }
  }
}
