/*
 * Reads a backup file twice, once for its file list and once for its set headers, and combines the
 * results into a BackupInfo. The header decides which full backup set to start from. The file list
 * gives each file's logical name, its original physical name, and whether it is filestream, marked
 * by type "S".
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace Rallavik.Backup
{
  public class BackupInfoAccessor
  {
    public BackupInfo GetBackupInfo(string backupFilePath, int backupPosistion, string defaultFilePath, string connectionString)
    {
      string headerOnlyCommandString = @"RESTORE HEADERONLY FROM DISK = @backupFilePath 
";
      string fileListOnlyCommandString = @"RESTORE FILELISTONLY FROM DISK = @backupFilePath 
";
      var backupFileData = SqlExecutor.FetchTableData(fileListOnlyCommandString, connectionString,
        new List<SqlParameter> { new SqlParameter("@backupFilePath", backupFilePath) });
      var backupHeaderData = SqlExecutor.FetchTableData(headerOnlyCommandString, connectionString,
        new List<SqlParameter> { new SqlParameter("@backupFilePath", backupFilePath) });


      // The default path passed in becomes the BackupInfo folder unchanged.
      BackupInfo backupInfo = new BackupInfo(GetFullBackupPosition(backupHeaderData,
        backupPosistion), defaultFilePath);

      foreach (DataRow row in backupFileData.Rows)
      {
        backupInfo.Files.Add(new DatabaseFileRelocate
                               {
                                 LogicalName = row["LogicalName"].ToString(),
                                 ExistingPhysicalName = row["PhysicalName"].ToString(),
                                 IsFileStream = (row["Type"].ToString() == "S")
                               });
      }
      return backupInfo;

    }

    private int GetFullBackupPosition(DataTable backupData, int position)
    {
      // Keeps header rows with a position at or below the requested one and BackupType 1, sorts
      // them by position descending, and takes the first. With type 1 at positions 1 and 3 and a
      // request of 4, it returns 3. If no row matches, indexing [0] throws.
      return int.Parse(backupData.Select("position <= " + position + " and BackupType =1", "Position desc")[0]["Position"].ToString());
    }
  }
}
