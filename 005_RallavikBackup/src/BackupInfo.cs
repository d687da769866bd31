/*
 * Carries what a restore needs from a backup file: the position of the full backup set to start
 * from, the folder where restored files go, and the files to relocate. The file list starts empty
 * and is filled by the caller.
 */
using System.Collections.Generic;

namespace Rallavik.Backup
{
  public class BackupInfo
  {
    public BackupInfo(int fullBackupPosition, string databaseFolder)
    {
      FullBackupPosition = fullBackupPosition;
      DatabaseFolder = databaseFolder;
      Files = new List<DatabaseFileRelocate>();
    }

    public string DatabaseFolder { get; private set; }

    public int FullBackupPosition { get; private set; }

    public List<DatabaseFileRelocate> Files { get; private set; }
  }
}
