/*
 * Takes a copy-only full backup of the configured database into a given file by running the BACKUP
 * command through SqlExecutor2, and turns its progress messages into CurrentProgress. Backup
 * blocks until the command ends. Cancel forwards to the running executor and does nothing before
 * or after a run.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
  public class CopyBackupExecutor : IBackupExecutor
  {
    private readonly BackupConfiguration _configuration;
    private readonly string _databaseCopyPath;
    private SqlExecutor2 _sqlExecutor;

    public CopyBackupExecutor(BackupConfiguration configuration, string databaseCopyPath)
    {
      if (configuration == null) throw new ArgumentNullException("configuration");
      if (databaseCopyPath == null) throw new ArgumentNullException("databaseCopyPath");

      _configuration = configuration;
      _databaseCopyPath = databaseCopyPath;
    }

    public void Backup()
    {
      PerformBackup(_configuration.ConnectionString, _databaseCopyPath);
    }

    public void Cancel()
    {
      if (_sqlExecutor != null) _sqlExecutor.Cancel();
    }

    public int CurrentProgress { get; private set; }

    private void PerformBackup(string connectionString, string databaseCopyPath)
    {
      try
      {
        // Only InitialCatalog is taken from the parsed string, as the name of the database to back
        // up.
        var builder = new SqlConnectionStringBuilder(connectionString);

        // Compression is chosen per server: NO_COMPRESSION when the inspector reports an Express
        // edition, COMPRESSION otherwise.
        var useCompressionByDefault = new ServerInspector(connectionString).IsExpressVersion() ? "NO_COMPRESSION" : "COMPRESSION";
        // COPY_ONLY leaves the regular backup sequence untouched. STATS = 5 makes the server send
        // a progress message every 5 percent, and the database name doubles as the backup set
        // name.
        var backupCommand = string.Format(
          "BACKUP DATABASE @databaseName TO  DISK = @filePath WITH  COPY_ONLY,  RETAINDAYS = 8, NOFORMAT, NOINIT,  NAME = @databaseName, NOSKIP, REWIND, NOUNLOAD, {0},  STATS = 5, CHECKSUM",
          useCompressionByDefault);
        var parameters = new List<SqlParameter>
                           {
                             new SqlParameter("@databaseName", builder.InitialCatalog),
                             new SqlParameter("@filePath", databaseCopyPath)
                           };

        _sqlExecutor = new SqlExecutor2(connectionString, new SqlQuery(backupCommand, parameters));
        // Disposing closes the connection when the command ends or throws; the finally then clears
        // the field so Cancel becomes a no-op.
        using (_sqlExecutor)
        {
          _sqlExecutor.ProgressUpdated += SqlExecutorOnProgressUpdated;
          _sqlExecutor.Execute();
        }
      }
      finally
      {
        _sqlExecutor = null;
      }
    }

    private void SqlExecutorOnProgressUpdated(object sender, ProgressEventArgs progressEventArgs)
    {
      // Raised from the executor's info message handler while Execute runs.
      CurrentProgress = progressEventArgs.PercentComplete;
    }

    private static readonly log4net.ILog Logger =
      log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
  }
}
