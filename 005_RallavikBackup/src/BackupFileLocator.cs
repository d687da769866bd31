/*
 * Reads SQL Server's msdb backup history to find where backups went: the file of the newest backup
 * for one database, and the names of databases that have any backup on record. Both queries join
 * backupset to backupmediafamily on media_set_id, so only backups with a recorded device are
 * counted.
 */
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
  public static class BackupFileLocator
  {
    public static string GetBackupFileLocation(string masterConnectionString, string databaseName)
    {
      var parameters = new List<SqlParameter>
                         {
                           new SqlParameter("@databaseName", databaseName)
                         };
      // Rows are sorted newest first by backup_finish_date, so TOP(1) gives the device path of the
      // most recent backup set. The database name is passed as a parameter.
      return SqlExecutor.GetDataBaseValue<string>(@"SELECT TOP(1) physical_device_name 
FROM   msdb.dbo.backupset b 
       JOIN msdb.dbo.backupmediafamily m 
         ON b.media_set_id = m.media_set_id 
WHERE  database_name = @databaseName 
ORDER  BY backup_finish_date DESC ", masterConnectionString, parameters);
    }

    public static IEnumerable<string> DatabasesWithABackup(string masterConnectionString)
    {
      SqlConnection connection = null;
      try
      {
        connection = new SqlConnection(masterConnectionString);
        connection.Open();
        // The table variable limits results to databases that exist in sys.databases with an
        // owner_sid other than the listed value. GROUP BY collapses many backup rows per database
        // into one name.
        using (var cmd = new SqlCommand(@"DECLARE @databases TABLE 
  ( 
     name VARCHAR(max) 
  )

INSERT INTO @databases 
SELECT name 
FROM   sys.databases 
WHERE  owner_sid <> 0x01

SELECT database_name as DatabaseName
FROM   msdb.dbo.backupset b 
       JOIN msdb.dbo.backupmediafamily m 
         ON b.media_set_id = m.media_set_id 
       JOIN @databases dbs 
         ON dbs.name = b.database_name 
GROUP  BY database_name "))
        {
          cmd.Connection = connection;
          cmd.CommandType = System.Data.CommandType.Text;

          using (var databaseListReader = cmd.ExecuteReader())
          {
            // The list is built in full before the reader and connection close, so callers can
            // enumerate it after the method returns.
            var databaseList = new List<string>();
            // An empty result returns the same empty list the loop would produce.
            if (!databaseListReader.HasRows) return databaseList;

            while (databaseListReader.Read())
            {
              databaseList.Add(databaseListReader["DataBaseName"].ToString());
            }
            return databaseList;
          }
        }
      }
      finally
      {
        // Disposes the connection even when opening or reading throws.
        if (connection != null)
        {
          connection.Dispose();
        }
      }
    }
  }
}
