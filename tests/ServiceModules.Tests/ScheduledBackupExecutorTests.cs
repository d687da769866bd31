/*
 * Runs ScheduledBackupExecutor against a temporary folder, with every SQL Server call overridden.
 * A settable Clock supplies the time, and ExecutorWithoutServer records each backup statement,
 * appends D or L to the target file and tracks the last full backup. The first test runs a working
 * week and checks that the weekly files rotate once. The second empties the per-file history so a
 * log backup turns into a full one. Dispose deletes the folder after each test.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Rallavik.Backup;
using Rallavik.Service;
using Rallavik.Service.Scheduling;
using Xunit;

namespace Rallavik.ServiceModules.Tests
{
    public class ScheduledBackupExecutorTests : IDisposable
    {
        /// <summary>
        /// xUnit creates a new instance for each test, so each test gets its own GUID-named folder,
        /// which Dispose removes.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "backup-" + Guid.NewGuid().ToString("N"));

        private class Clock : IDateTimeProvider
        {
            public DateTime Now { get; set; }
        }

        /// <summary>
        /// The executor's SQL seams: the server "writes" the backup file and keeps msdb's history.
        /// </summary>
        private class ExecutorWithoutServer : ScheduledBackupExecutor
        {
            private readonly Clock _clock;
            /// <summary>
            /// Shared by all three overrides. GetLastPerformedFullBackup returns it,
            /// FetchBackupHistory reports it as one row of type "1", and ExecuteQueries sets it to
            /// the clock's time after each full backup.
            /// </summary>
            public DateTime? LastFullBackup;
            public readonly List<string> Statements = new List<string>();

            public ExecutorWithoutServer(BackupConfiguration configuration, Clock clock) : base(configuration, clock)
            {
                _clock = clock;
            }

            protected override DateTime? GetLastPerformedFullBackup()
            {
                return LastFullBackup;
            }

            protected override DataTable FetchBackupHistory(string backupFilename)
            {
                var table = new DataTable();
                table.Columns.Add("BackupType", typeof(string));
                table.Columns.Add("BackupFinishDate", typeof(DateTime));
                if (LastFullBackup.HasValue) table.Rows.Add("1", LastFullBackup.Value);
                return table;
            }

            protected override void ExecuteQueries(IEnumerable<SqlQuery> querySet)
            {
                foreach (var query in querySet)
                {
                    // A statement starting with BACKUP DATABASE counts as a full backup; any other
                    // counts as a log backup.
                    var kind = query.Query.StartsWith("BACKUP DATABASE") ? "D" : "L";
                    var file = (string)query.Parameters.Single(p => p.ParameterName == "@filePath").Value;
                    var retention = query.Parameters.Single(p => p.ParameterName == "@retentionDays").Value;
                    Statements.Add(kind + " " + Path.GetFileName(file) + " " + retention);
                    // Appending the kind letter leaves a trace in the file of every backup written
                    // to it. One full and four log backups read as DLLLL.
                    File.AppendAllText(file, kind);
                    if (kind == "D") LastFullBackup = _clock.Now;
                }
            }
        }

        [Fact]
        public void AWeekOfRunsRotatesTheFilesOnceAndAppendsLogBackups()
        {
            Directory.CreateDirectory(_folder);
            foreach (var week in new[] { 1, 2, 3, 4 })
                File.WriteAllText(Path.Combine(_folder, "OPUS_" + week + "_Week.bak"), "week" + week);

            var configuration = new BackupConfiguration
            {
                DatabaseName = "OPUS",
                ServerInstanceName = "localhost",
                BackupLocation = _folder,
                BackupFileRetentionDays = 8
            };
            configuration.BackupSchedule.ExecutionDays = DayOfWeekFlags.Monday | DayOfWeekFlags.Tuesday | DayOfWeekFlags.Wednesday | DayOfWeekFlags.Thursday | DayOfWeekFlags.Friday;
            configuration.BackupSchedule.StartTime = new TimeSpan(6, 0, 0);

            var clock = new Clock();
            // The last full backup lies a week before the first run, so the first run makes a full
            // backup and the later runs make log backups.
            var executor = new ExecutorWithoutServer(configuration, clock) { LastFullBackup = new DateTime(2026, 12, 7, 7, 0, 0) };
            // Monday 2026-12-14 to Friday 2026-12-18, one run a day at 07:00.
            for (var day = 14; day <= 18; day++)
            {
                clock.Now = new DateTime(2026, 12, day, 7, 0, 0);
                executor.Backup();
            }

            // Every run targets the week-1 file, and the retention of 8 comes from
            // BackupFileRetentionDays.
            Assert.Equal(new[] { "D OPUS_1_Week.bak 8", "L OPUS_1_Week.bak 8", "L OPUS_1_Week.bak 8", "L OPUS_1_Week.bak 8", "L OPUS_1_Week.bak 8" }, executor.Statements);
            // The eldest archive (week 4) was deleted, the others moved one week back.
            Assert.Equal("DLLLL", File.ReadAllText(Path.Combine(_folder, "OPUS_1_Week.bak")));
            Assert.Equal("week1", File.ReadAllText(Path.Combine(_folder, "OPUS_2_Week.bak")));
            Assert.Equal("week2", File.ReadAllText(Path.Combine(_folder, "OPUS_3_Week.bak")));
            Assert.Equal("week3", File.ReadAllText(Path.Combine(_folder, "OPUS_4_Week.bak")));
            // Four files remain: three moved archives plus the new week-1 file, with no fifth one
            // created.
            Assert.Equal(4, Directory.GetFiles(_folder).Length);
        }

        [Fact]
        public void ALogBackupWithoutThisWeeksFullBackupInTheFileBecomesAFullBackup()
        {
            Directory.CreateDirectory(_folder);
            // No retention is set here, yet the expected statement shows 8, so 8 is the
            // configuration's default.
            var configuration = new BackupConfiguration { DatabaseName = "OPUS", ServerInstanceName = "localhost", BackupLocation = _folder };
            var clock = new Clock { Now = new DateTime(2026, 12, 15, 7, 0, 0) };
            // msdb says a full backup was made this week, but the file holds none: a full backup is made.
            var executor = new HistoryLessExecutor(configuration, clock) { LastFullBackup = new DateTime(2026, 12, 14, 7, 0, 0) };

            executor.Backup();

            Assert.Equal(new[] { "D OPUS_1_Week.bak 8" }, executor.Statements);
        }

        private class HistoryLessExecutor : ExecutorWithoutServer
        {
            public HistoryLessExecutor(BackupConfiguration configuration, Clock clock) : base(configuration, clock) { }

            protected override DataTable FetchBackupHistory(string backupFilename)
            {
                var table = base.FetchBackupHistory(backupFilename);
                // Clearing the rows hides from the file's history the full backup that
                // GetLastPerformedFullBackup still reports.
                table.Rows.Clear();
                return table;
            }
        }

        public void Dispose()
        {
            if (Directory.Exists(_folder)) Directory.Delete(_folder, true);
        }
    }
}
