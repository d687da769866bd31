/*
 * Runs one scheduled backup of a single configured database and decides whether it is a full or a
 * log backup. A full backup is taken when msdb records no full backup to the current file, or when
 * the latest one is not later than this week's planned time on the configured weekday. Otherwise a
 * log backup is tried, and it is turned into a full backup when the backup file's own history
 * lacks a full backup after that planned time. Full backups first rotate the week-numbered files,
 * and the backup SQL then runs through SqlExecutor2. An optional secondary location receives a
 * copy of a full backup, or its own log backup. Progress, the running executor used by Cancel, and
 * any warning are kept in members read by callers.
 */
using log4net;
using System;
using System.Collections.Generic;
using System.Data;
using Rallavik.Service;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Reflection;
using Rallavik.Service.Scheduling;

namespace Rallavik.Backup
{
    /// <summary>
    /// All the business logic for deciding time to perform a backup, backup type, and file retention.
    /// Because we're basing the planning of backups on the data we want to backup we're kind of tied to a 7 day full backup plan.
    /// </summary>
    public class ScheduledBackupExecutor : IBackupExecutor
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        private readonly BackupConfiguration _configuration;
        private readonly IDateTimeProvider _timeProvider;
        /// <summary>
        /// Holds the executor only while ExecuteQueries runs; ExecuteBackup clears it in finally,
        /// so Cancel between runs does nothing.
        /// </summary>
        private SqlExecutor2 _sqlExecutor;

        /// <summary>
        /// The type is decided first from msdb and the clock, and PerformBackup may still turn a
        /// log backup into a full one.
        /// </summary>
        public void Backup()
        {
            PerformBackup(DetermineBackupType());
        }

        public void Cancel()
        {
            if (_sqlExecutor != null)
            {
                _sqlExecutor.Cancel();
            }
        }

        /// <summary>
        /// Written from the executor's progress event, so it holds the last reported percentage, 0
        /// to 100.
        /// </summary>
        public int CurrentProgress { get; private set; }

        /// <summary>
        /// The date is formatted as yyyy-MM-dd, so database Sales gives a file named Sales -
        /// yyyy-MM-dd.bak in the given folder.
        /// </summary>
        public static string CreateBackupFilename(string backupFolderName, string databaseName, DateTime fullBackupDate)
        {

            return Path.Combine(backupFolderName, String.Format("{0} - {1}.{2}", databaseName, fullBackupDate.ToString("yyyy-MM-dd"), "bak"));
        }

        /// <summary>
        /// The backup always goes to this file: Sales becomes Sales_1_Week.bak. Older files are
        /// kept under the archive names below.
        /// </summary>
        private static string CreateCurrentBackupFilename(string backupFolderName, string databaseName)
        {
            return Path.Combine(backupFolderName, String.Format("{0}_1_Week.bak", databaseName));
        }

        private static string CreateBackupArchiveFileName(string backupFolderName, string databaseName,
            int sequenceNumber)
        {
            // The sequence number is shifted by one, so 1 gives _2_Week and 3 gives _4_Week,
            // keeping _1_Week for the current file.
            return Path.Combine(backupFolderName, String.Format("{0}_{1}_Week.bak", databaseName, sequenceNumber + 1));
        }

        /// <summary>
        /// With no recorded full backup the result is Database. Otherwise Log is chosen only when
        /// the last full backup started after this week's planned time; an equal or earlier time
        /// gives Database.
        /// </summary>
        private BackupActionType DetermineBackupType()
        {
            var lastFullBackup = GetLastPerformedFullBackup();
            Logger.Debug(string.Format(lastFullBackup.HasValue ? "A full backup of {0} was last performed on " + lastFullBackup.Value.ToString() : "A full backup of {0} has not been performed (yet).", _configuration.DatabaseName));
            if (!lastFullBackup.HasValue)
            {
                return BackupActionType.Database;
            }
            var lastPlannedFullBackupTime = GetLastPlannedFullBackupTime();
            Logger.Debug("lastPlannedFullBackupTime is " + lastPlannedFullBackupTime.ToString());

            return lastFullBackup.Value > lastPlannedFullBackupTime
                ? BackupActionType.Log
                : BackupActionType.Database;
        }

        private System.DateTime GetLastPlannedFullBackupTime()
        {
            var executionDay = TranslateDayOfWeek(_configuration.BackupSchedule.ExecutionDays);
            // The planned time is the date StartOfBackupWeek returns, plus the schedule's time of
            // day.
            return StartOfBackupWeek(_timeProvider.Now, executionDay).Add(_configuration.BackupSchedule.StartTime);
        }

        /// <summary>
        /// ExecuteScalar returns only the first column of the top row, backup_start_date, of the
        /// newest full ('D') backup by database_backup_lsn. Only backups of this database written
        /// to exactly the current _1_Week path count. With no such row the result is null.
        /// </summary>
        protected virtual DateTime? GetLastPerformedFullBackup() //will return null in the event that no full backups have ever been performed.
        {
            using (var sqlConnection = new SqlConnection(_configuration.ConnectionString))
            {
                const string queryText = @"SELECT TOP (1)
s.backup_start_date,
s.database_name,
m.physical_device_name,
s.type
FROM msdb.dbo.backupset s
INNER JOIN msdb.dbo.backupmediafamily m ON s.media_set_id = m.media_set_id
WHERE s.database_name = @db_name
AND  m.physical_device_name = @device_name
AND type='D'" //order by most recent to least recent
                                         + "ORDER BY database_backup_lsn DESC";

                DateTime? lastBackupDate = null;
                // The device name must match the path that msdb recorded, so it is built with the
                // same helper that chooses where backups are written.
                var deviceName = CreateCurrentBackupFilename(_configuration.BackupLocation, _configuration.DatabaseName);
                using (var command = new SqlCommand(queryText, sqlConnection))
                {
                    command.Parameters.AddWithValue("@db_name", _configuration.DatabaseName);
                    command.Parameters.AddWithValue("@device_name", deviceName);
                    command.Connection.Open();
                    var result = command.ExecuteScalar();
                    if (result != null)
                    {
                        lastBackupDate = (DateTime) result;
                    }
                    return lastBackupDate;
                }
            }
        }

        //returns the start of the backup week - as defined by the schedule.
        //That is, if we're supposed to execute a backup every friday, the backup
        //week is the week that ends on friday of the current week.
        DateTime StartOfBackupWeek(DateTime now, DayOfWeek startOfWeek)
        {
            // diff is the target weekday minus today's weekday, with Sunday as 0 and Saturday as
            // 6. For Friday (5) on a Wednesday (3) it adds 2 days; on a Saturday (6) it subtracts
            // 1. The time of day is dropped first.
            var date = now.Date;
            var diff = startOfWeek - now.Date.DayOfWeek;
            return date.AddDays(diff);
        }

        DayOfWeek TranslateDayOfWeek(DayOfWeekFlags flag)
        {
            // Tests the bits 1, 2, 4 up to 64 in turn and stops at the lowest one set, so when
            // several days are flagged only that one is used.
            var bit = 1;
            for (var index = 0; index < 7; index++)
            {
                if (((byte)bit & (byte)flag) != 0)
                {
                    break;
                }
                bit = bit << 1;
            }
            // If no bit was set, bit has been shifted to 128; unless that matches a case, the
            // default branch throws.
            switch((DayOfWeekFlags)(byte)bit)
            {
                case DayOfWeekFlags.Monday:
                    return DayOfWeek.Monday;
                case DayOfWeekFlags.Friday:
                    return DayOfWeek.Friday;
                case DayOfWeekFlags.Saturday:
                    return DayOfWeek.Saturday;
                case DayOfWeekFlags.Sunday:
                    return DayOfWeek.Sunday;
                case DayOfWeekFlags.Thursday:
                    return DayOfWeek.Thursday;
                case DayOfWeekFlags.Tuesday:
                    return DayOfWeek.Tuesday;
                case DayOfWeekFlags.Wednesday:
                    return DayOfWeek.Wednesday;
                default:
                    throw new NotSupportedException("Unsupported weekdayflag");
            }
        }

        //Anything that can cause the server to fault will need to be handle at this level.
        private void PerformBackup(BackupActionType desiredBackupActionType)
        {
            // Both full and log backups target the _1_Week file, so logs are appended to the file
            // that holds the current full backup.
            var primaryBackupFilename = CreateCurrentBackupFilename(_configuration.BackupLocation, _configuration.DatabaseName);
            Logger.DebugFormat("Backing up database {0} to file \"{1}\". Backup type is {2}.", _configuration.DatabaseName,
                primaryBackupFilename, desiredBackupActionType);
            var actualBackupActionType = DetermineActualBackupType(desiredBackupActionType, primaryBackupFilename);
            ExecuteBackup(actualBackupActionType, primaryBackupFilename);
        }

        /// <summary>
        /// Database requests pass straight through. A Log request is kept only if the history read
        /// from the backup file shows a full backup after this week's planned time; otherwise, and
        /// also when that history is empty, a full backup is taken instead. Any type other than
        /// these two is returned unchanged.
        /// </summary>
        private BackupActionType DetermineActualBackupType(BackupActionType desiredBackupActionType,
            string backupFilename)
        {
            if (desiredBackupActionType == BackupActionType.Database)
            {
                return BackupActionType.Database;
            }

            bool completeLogChain;
            if (desiredBackupActionType == BackupActionType.Log)
            {
                try
                {
                    var backupHistory = FetchBackupHistory(backupFilename);
                    completeLogChain = ValidateLastFullBackupDate(backupHistory);
                }
                catch (SqlException exception)
                {
                    // Of SQL errors raised while reading the history, PermissionNotGranted keeps
                    // the log backup and sets a warning. CannotOpenBackupDevice sets a warning and
                    // falls through to a full backup. Every other error is rethrown.
                    switch (exception.Number)
                    {
                        case BackupErrorCodes.PermissionNotGranted: //Insufficient priviledge!
                            WarningMessage =
                               string.Format(Rallavik.Backup.Properties.Resources.BackupInsufficientPriviledgeWarning,
                                   _configuration.ServerInstanceName + ":" + _configuration.DatabaseName);
                            Logger.Error(string.Format(Rallavik.Backup.Properties.Resources.BackupInsufficientPriviledgeWarning,
                                    _configuration.ServerInstanceName + ":" + _configuration.DatabaseName));
                            return desiredBackupActionType;
                        case BackupErrorCodes.CannotOpenBackupDevice: //Can't access the backup file as the file is still in use!
                        WarningMessage =
                               string.Format(Rallavik.Backup.Properties.Resources.BackupInsufficientPriviledgeWarning,
                                   _configuration.ServerInstanceName + ":" + _configuration.DatabaseName);
                            Logger.Warn(string.Format(Rallavik.Backup.Properties.Resources.BackupInsufficientPriviledgeWarning,
                                   _configuration.ServerInstanceName + ":" + _configuration.DatabaseName));
                            break;
                        default:
                            throw;
                    }
                    // Reached only after CannotOpenBackupDevice, since the other cases return or
                    // rethrow.
                    return BackupActionType.Database;
                }
            }
            else
            {
                return desiredBackupActionType;
            }
            return completeLogChain ? desiredBackupActionType : BackupActionType.Database;
        }

        private void ExecuteBackup(BackupActionType backupActionType, string backupFilename)
        {
            try
            {
                // Rotation happens before the full backup runs, so the new full backup starts a
                // fresh _1_Week file and the previous one becomes _2_Week.
                if (backupActionType == BackupActionType.Database)
                {
                    var folderName = Path.GetDirectoryName(backupFilename);
                    RenameOldBackups(folderName, _configuration.DatabaseName);
                }
                var queryBuilder = new BackupQueryBuilder(_configuration.DatabaseName, backupActionType,
                    BackupSetName(_configuration.DatabaseName, backupActionType), _configuration.BackupFileRetentionDays,
                    backupFilename, false);
                var query = queryBuilder.GenerateBackupQuery();
                var queryParameters = queryBuilder.GenerateBackupParameters();
                var querySet = new List<SqlQuery> { new SqlQuery(query, queryParameters) };

                // SQL failures leave this method as SqlException, so the secondary copy below runs
                // only after the primary backup succeeded.
                ExecuteQueries(querySet);
                Logger.InfoFormat("Database \"{0}\" was successfully backed up to \"{1}\".", _configuration.DatabaseName,
                    backupFilename);

                if (_configuration.UseSecondaryBackupLocation)
                {
                    if (backupActionType == BackupActionType.Database)
                    {
                        // A missing secondary folder is only logged as an error; the primary
                        // backup still counts as done and nothing is thrown.
                        if (!Directory.Exists(_configuration.SecondaryBackupLocation))
                        {
                            Logger.ErrorFormat(
                                "The configured secondary backup location, \"{0}\" can not be found. Check that the directory exists",
                                _configuration.SecondaryBackupLocation);
                        }
                        else
                        {
                            RenameOldBackups(_configuration.SecondaryBackupLocation, _configuration.DatabaseName);
                            // File.Copy without overwrite throws if the target exists, which the
                            // rotation just before it prevents by moving any _1_Week file there to
                            // _2_Week.
                            File.Copy(backupFilename,
                                Path.Combine(_configuration.SecondaryBackupLocation, Path.GetFileName(backupFilename)));
                            Logger.DebugFormat("The backup file {0} was copied to {1}", backupFilename,
                                _configuration.SecondaryBackupLocation);
                        }
                    }
                    else if (backupActionType == BackupActionType.Log)
                    {
                        if (!Directory.Exists(_configuration.SecondaryBackupLocation))
                        {
                            Logger.ErrorFormat(
                                "The configured secondary backup location, \"{0}\" can not be found. Check that the directory exists",
                                _configuration.SecondaryBackupLocation);
                        }
                        else
                        {
                            var secondaryBackupFilename = Path.Combine(_configuration.SecondaryBackupLocation, Path.GetFileName(backupFilename));
                            // Unlike a full backup, a log backup is not copied as a file. A second
                            // log backup runs straight into the secondary file, with the builder's
                            // last argument set to true.
                            var secondaryQueryBuilder = new BackupQueryBuilder(_configuration.DatabaseName, backupActionType,
                                BackupSetName(_configuration.DatabaseName, backupActionType),
                                _configuration.BackupFileRetentionDays,
                                secondaryBackupFilename, true);
                            var secondaryQuery = secondaryQueryBuilder.GenerateBackupQuery();
                            var secondaryQueryParameters = secondaryQueryBuilder.GenerateBackupParameters();
                            var secondaryQuerySet = new SqlQuery(secondaryQuery, secondaryQueryParameters);
                            ExecuteQueries(new List<SqlQuery> { secondaryQuerySet });
                        }
                    }
                }
            }
            catch (SqlException exception)
            {
                // This error number only adds a warning and a log entry; the exception is still
                // rethrown to the caller.
                if (exception.Number == BackupErrorCodes.SimpleRecoveryModelLogBackupError)
                    //full backup cannot be performed because the database has the simple recovery model.
                {
                    WarningMessage =
                        string.Format(Rallavik.Backup.Properties.Resources.BackupFailureWrongRecoveryModel,
                            _configuration.ServerInstanceName + ":" + _configuration.DatabaseName);
                    Logger.Error(
                        string.Format(Rallavik.Backup.Properties.Resources.BackupFailureWrongRecoveryModel,
                            _configuration.ServerInstanceName + ":" + _configuration.DatabaseName));
                }
                throw;
            }
            finally
            {
                // Clears the executor after success or failure, so Cancel never reaches one that
                // has already finished.
                _sqlExecutor = null;
            }
        }

        /// <summary>
        /// The backup statements run here, on the server; the msdb reads above and the file
        /// history below are the executor's other SQL.
        /// </summary>
        protected virtual void ExecuteQueries(IEnumerable<SqlQuery> querySet)
        {
            // The field is assigned before Execute so that Cancel, called during the run, reaches
            // this executor. The using block disposes it once Execute returns or throws.
            _sqlExecutor = new SqlExecutor2(_configuration.ConnectionString, querySet);
            using (_sqlExecutor)
            {
                _sqlExecutor.ProgressUpdated += SqlExecutorOnProgressUpdated;
                _sqlExecutor.Error += SqlExecutorOnError;
                _sqlExecutor.Execute();
            }
        }

        /// <summary>
        /// Reads the history held in the given backup file over the configured connection, and can
        /// be overridden to supply a different table.
        /// </summary>
        protected virtual DataTable FetchBackupHistory(string backupFilename)
        {
            return BackupHistoryFetcher.FetchBackupHistory(backupFilename, _configuration.ConnectionString);
        }

        private void SqlExecutorOnError(object sender, SqlErrorEventArgs e)
        {
        }

        private void RenameOldBackups(string folderName, string databaseName)
        {
            var currentBackupFilename = CreateCurrentBackupFilename(folderName, databaseName);
            // archiveName holds _2_Week, _3_Week and _4_Week, so at most four files are kept
            // counting the current one.
            var archiveName = new string[3];
            for (var index = 0; index < 3; index++)
            {
                archiveName[index] = CreateBackupArchiveFileName(folderName, databaseName, index + 1);
            }
            // The oldest file is deleted first so that _3_Week can be moved onto its name.
            // File.Move throws if the destination already exists.
            var eldestBackupFilename = archiveName[2];
            if (File.Exists(eldestBackupFilename))
            {
                Logger.DebugFormat("Deleting Archived backup file \"{0}\"", eldestBackupFilename);
                File.Delete(eldestBackupFilename);
            }
            // Moves from the highest index down: _3 becomes _4, then _2 becomes _3, so each
            // destination is already free when it is used.
            for (var index = 1; index >= 0; index--)
            {
                if (File.Exists(archiveName[index]))
                {
                    Logger.DebugFormat("Renaming archived backup file \"{0}\" to \"{1}\"", archiveName[index],
                        archiveName[index + 1]);
                    File.Move(archiveName[index], archiveName[index + 1]);
                }
            }
            // With no current file, for example before the first full backup, only the archives
            // are shifted.
            if (!File.Exists(currentBackupFilename))
            {
                return;
            }
            Logger.DebugFormat("Renaming the current backup file \"{0}\" to \"{1}\"", currentBackupFilename,
                archiveName[0]);
            File.Move(currentBackupFilename, archiveName[0]);
        }


        #region SqlExecutor event handling

        private void SqlExecutorOnProgressUpdated(object sender, ProgressEventArgs progressEventArgs)
        {
            CurrentProgress = progressEventArgs.PercentComplete;
        }
        #endregion

        /// <summary>
        /// An empty history means no full backup is in the file, so the caller falls back to a full
        /// backup. Otherwise only rows whose BackupType text is 1 are checked. A missing finish
        /// date counts as DateTime.MinValue, so such a row never passes the test. One finish date
        /// later than this week's planned time is enough.
        /// </summary>
        private bool ValidateLastFullBackupDate(DataTable backupHistory)
        {
            if (backupHistory.Rows.Count == 0)
            {
                return false;
            }
            var minimumFullBackupDate = GetLastPlannedFullBackupTime();
            return backupHistory.Rows.Cast<DataRow>()
            .Where(dataRow => dataRow["BackupType"].ToString() == "1")
            .Select(dataRow => dataRow["BackupFinishDate"] != DBNull.Value
            ? (DateTime)dataRow["BackupFinishDate"]
            : DateTime.MinValue)
                .Any(backupDate => backupDate > minimumFullBackupDate);
        }

        private string BackupSetName(string databaseName, BackupActionType backupActionType)
        {
            // The enum name is used as written, so database Sales with a log backup gives Sales -
            // Log Backup.
            return string.Format("{0} - {1} Backup", databaseName, backupActionType.ToString());
        }

        public ScheduledBackupExecutor(BackupConfiguration configuration, IDateTimeProvider timeProvider)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException("configuration");
            }
            if (timeProvider == null)
            {
                throw new ArgumentNullException("timeProvider");
            }
            _configuration = configuration;
            _timeProvider = timeProvider;
        }
        /// <summary>
        /// Assigned only on the SQL errors handled above and never cleared in this class, so a
        /// warning from one run remains readable after later runs.
        /// </summary>
        public string WarningMessage { get; private set; }
    }
}
