/*
 * Queries SQL Server about one database's backups: every msdb backupset row recorded for it, and
 * its recovery model from sys.databases. The constructor checks both inputs for null, and they are
 * reused for every query. SupportsLogBackup builds on DetermineRecoveryModel.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using Rallavik.Backup;

namespace Rallavik.Backup
{
  public class BackupStatusFetcher
  {
    private readonly string _connectionString;

    private readonly string _databaseName;

    public BackupStatusFetcher(string connectionString, string databaseName)
    {
      if (connectionString == null) throw new ArgumentNullException("connectionString");
      if (databaseName == null) throw new ArgumentNullException("databaseName");

      _connectionString = connectionString;
      _databaseName = databaseName;
    }

    public DataTable RetrieveBackupStatus()
    {
      // SELECT * returns all backupset columns, including the ones BackupHistoryRow reads.
      const string fetchStatusTemplate =
        @"SELECT *
  FROM [msdb].[dbo].[backupset]
  where database_name = @databaseName";

      var parameters = new List<SqlParameter>
                         {
                           new SqlParameter("@databaseName", _databaseName)
                         };

      return SqlExecutor.FetchTableData(fetchStatusTemplate, _connectionString, parameters);
    }

    public RecoveryModel DetermineRecoveryModel()
    {
      const string fetchRecoveryModelTemplate = @"SELECT recovery_model AS [Recovery Model]
FROM sys.databases
WHERE name = @databaseName;";

      var parameters = new List<SqlParameter>
                         {
                           new SqlParameter("@databaseName", _databaseName)
                         };

      // recovery_model is a tinyint, read as a byte and cast directly, so the RecoveryModel values
      // must equal the numbers sys.databases uses.
      return (RecoveryModel)SqlExecutor.GetDataBaseValue<byte>(fetchRecoveryModelTemplate, _connectionString, parameters);
    }

    public bool SupportsLogBackup()
    {
      // Log backups count as possible only under the Full recovery model; any other model returns
      // false.
      return DetermineRecoveryModel() == RecoveryModel.Full;
    }
  }
}
