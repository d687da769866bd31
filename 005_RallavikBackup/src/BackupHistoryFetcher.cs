/*
 * Reads the header of a backup file with RESTORE HEADERONLY, which returns one row per backup set
 * stored in that file, and returns those rows as a DataTable. The file path is passed as a
 * parameter.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
  public static class BackupHistoryFetcher
  {
    public static DataTable FetchBackupHistory(string bakFile, string connectionString)
    {
      const string restoreHeaderCommand = @"RESTORE HEADERONLY FROM DISK = @bakFile 
";
      var parameters = new List<SqlParameter>
                         {
                           new SqlParameter("@bakFile", bakFile)
                         };
      var data = SqlExecutor.FetchTableData(
        restoreHeaderCommand, connectionString, parameters);
      return data;
    }
  }
}
