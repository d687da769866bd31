/*
 * Assembles one T-SQL batch that restores a database from one backup file. The batch checks
 * whether the target database already exists and, if so, forces it into single-user mode. It
 * restores the full backup at one file position, optionally moving each data file into a
 * destination folder. It then applies each log backup up to a final position and returns the
 * database to multi-user mode. GetQuery writes every piece into one shared StringBuilder, so an
 * instance yields one script. Any DatabaseFileRelocate entries must be added before GetQuery is
 * called.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Text;
using System.IO;

namespace Rallavik.Backup
{
    public class RestoreQueryBuilder
    {
        private readonly string _backupFilePath;
        private readonly string _destinationDataFolder;
        /// <summary>
        /// Position of the last backup to apply; the default of -1, or any value not above the full
        /// backup position, means no log restores.
        /// </summary>
        private readonly int _finalBackupPosition;
        private readonly int _fullBackupPostition;
        private readonly StringBuilder _queryBuilder;
        /// <summary>
        /// Set only when redirect information is supplied; without it the DatabaseFileRelocate list
        /// is ignored even if filled.
        /// </summary>
        private readonly bool _relocateFiles;
        private readonly string _targetDatabaseName;

        public RestoreQueryBuilder(string targetDatabaseName, string backupFilePath, int fullBackupPostition,
            int finalBackupPosition = -1,
            DatabaseFileLocationRedirectInfo databaseFileLocationRedirectInfo = null)
        {
            _targetDatabaseName = targetDatabaseName;
            _backupFilePath = backupFilePath;
            _fullBackupPostition = fullBackupPostition;
            _finalBackupPosition = finalBackupPosition;
            if (databaseFileLocationRedirectInfo != null)
            {
                _relocateFiles = true;
                _destinationDataFolder = databaseFileLocationRedirectInfo.DestinationDataFolder;
            }
            DatabaseFileRelocate = new List<DatabaseFileRelocate>();
            _queryBuilder = new StringBuilder();
        }

        /// <summary>
        /// Each entry becomes a MOVE clause in the full restore, but only when redirect information
        /// was given to the constructor.
        /// </summary>
        public List<DatabaseFileRelocate> DatabaseFileRelocate { get; set; }

        /// <summary>
        /// Doubles closing brackets so a name cannot end the [..] identifier early; null passes
        /// through as null.
        /// </summary>
        private static string EscapeIdentifier(string value)
        {
            return value == null ? null : value.Replace("]", "]]");
        }

        /// <summary>
        /// Doubles single quotes for use inside N'..' literals, for example O'Brien becomes
        /// O''Brien.
        /// </summary>
        private static string EscapeLiteral(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        private void EnableExclusiveAccess()
        {
            // The name is used twice: {1} as an escaped literal for the sys.databases lookup, and
            // {0} as an escaped identifier. ROLLBACK IMMEDIATE rolls back other sessions' open
            // transactions so the restore can take the database. @databaseCount is declared here
            // and read again by ReleaseExclusiveAccess, so both must stay in the same batch.
            _queryBuilder.AppendFormat(
                "DECLARE @databaseCount INT = (SELECT Count(*) FROM sys.databases WHERE name = '{1}')\n" +
        "IF( @databaseCount > 0 )\n"+
        "BEGIN\n"+
        "    ALTER DATABASE [{0}] SET SINGLE_USER WITH ROLLBACK IMMEDIATE\n" +
            "END\n",
                EscapeIdentifier(_targetDatabaseName), EscapeLiteral(_targetDatabaseName));

        }

        private void ReleaseExclusiveAccess()
        {
            // The count was taken before the restore, so a database that did not exist beforehand
            // gets no MULTI_USER statement here.
            _queryBuilder.AppendFormat("IF( @databaseCount > 0 )\n"+
"BEGIN\n"+
"    ALTER DATABASE [{0}] SET MULTI_USER\n" +
            "END",  EscapeIdentifier(_targetDatabaseName));
        }

        private void AddFullBackupStatement()
        {
            // NORECOVERY is added only when log backups follow. With full position 1 and final
            // position 3, the database is left restoring so the logs can be applied.
            var stopAt = _finalBackupPosition > _fullBackupPostition ? "  NORECOVERY," : "";
            const string queryTemplate =
                "RESTORE DATABASE [{0}] FROM  DISK = N'{1}' WITH  FILE = {2},\n";
            
            
            var query = queryTemplate;

            if (_relocateFiles)
            {
                foreach (var databaseFileRelocate in this.DatabaseFileRelocate)
                {
                    var fileExtension = Path.GetExtension(databaseFileRelocate.ExistingPhysicalName);
                    // The target file keeps the extension of the existing physical file but takes
                    // the target database's name. With target Copy, a file Sales_log.ldf becomes
                    // Copy.ldf in the destination folder.
                    var targetFileName = _targetDatabaseName + fileExtension;
                    query += string.Format("MOVE N'{0}' TO N'{1}',\n",
                      EscapeLiteral(databaseFileRelocate.LogicalName),
                        EscapeLiteral(Path.Combine(_destinationDataFolder, targetFileName)));

                    if (databaseFileRelocate.IsFileStream)
                    {
                        // For FILESTREAM entries a directory is created on disk while the query is
                        // being built, before any SQL runs.
                        Directory.CreateDirectory(string.Format("{0}{1}{2}", _destinationDataFolder, _targetDatabaseName, fileExtension));
                    }
                    
                }
            }
            // {3} is the NORECOVERY text or nothing. REPLACE lets the restore overwrite an
            // existing database, and STATS = 5 reports progress every five percent.
            query += "{3}  NOUNLOAD,  REPLACE,  STATS = 5\n";
            _queryBuilder.AppendFormat(query, EscapeIdentifier(_targetDatabaseName), EscapeLiteral(_backupFilePath), _fullBackupPostition,stopAt);
        }

        private void AddLogBackupStatements()
        {
            if (_finalBackupPosition <= _fullBackupPostition)
            {
                return;
            }
            const string logBackupTemplate =
                "RESTORE LOG [{0}] FROM  DISK = N'{1}' WITH  FILE = {2},{3}  NOUNLOAD,  STATS = 5\n";
            // Positions run from the one after the full backup up to the final one. Every log but
            // the last gets NORECOVERY, so the last restore brings the database online. With full
            // 1 and final 3, file 2 is restored with NORECOVERY and file 3 without it.
            for (var index = _fullBackupPostition + 1; index <= _finalBackupPosition; index++)
            {
                var shouldNotOpenDbBit = index < _finalBackupPosition ? "  NORECOVERY," : "";
                _queryBuilder.AppendFormat(logBackupTemplate, EscapeIdentifier(_targetDatabaseName), EscapeLiteral(_backupFilePath), index,shouldNotOpenDbBit);
            }
        }

        public string GetQuery()
        {
            EnableExclusiveAccess();
            AddFullBackupStatement();
            AddLogBackupStatements();
            ReleaseExclusiveAccess();
            return _queryBuilder.ToString();
        }
    }
}
