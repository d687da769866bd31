/*
 * Runs the KPR sync for one database and decides when the next run may start. ShouldRunNow returns
 * false while a run is in flight, while a throttle block is active, on days the schedule excludes,
 * outside the daily time window, or before the interval has passed since the last completion.
 * RunTask uses the same running flag to guard itself and calls the sync. It records any throttle
 * deadline from a KprThrottleException. In finally it stamps the completion time and clears the
 * flag. The completion time and the block deadline are shared state guarded by one lock.
 */
using System;
using System.Reflection;
using System.Threading;
using log4net;
using Rallavik.Kpr;
using Rallavik.Service;
using Rallavik.Service.Scheduling;

namespace Rallavik.Kpr.Service
{
    public sealed class KprTask : IScheduledTask
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        private static readonly ILog SummaryLogger = LogManager.GetLogger("KprServiceSummary");

        private readonly KprConfiguration _configuration;
        private readonly IDateTimeProvider _dateTimeProvider;
        private readonly ScheduleConfiguration _schedule;
        private readonly KprSettings _kprSettings;

        /// <summary>
        /// Stays null until the first run finishes, so the first poll inside the window returns
        /// true.
        /// </summary>
        private DateTime? _lastRunCompletion;
        /// <summary>
        /// Throttle deadline in UTC, null when no block is active; IsBlocked clears it once it has
        /// passed.
        /// </summary>
        private DateTimeOffset? _blockedUntilUtc;
        private readonly object _runCompletionLock = new object();
        /// <summary>
        /// Holds 0 when idle and 1 while running, and is only read or written through Interlocked
        /// so that RunTask and ShouldRunNow see the same value across threads.
        /// </summary>
        private int _isRunning;

        public KprTask(KprConfiguration configuration, IDateTimeProvider dateTimeProvider, ScheduleConfiguration schedule, KprSettings kprSettings)
        {
            if (configuration == null) throw new ArgumentNullException("configuration");
            if (dateTimeProvider == null) throw new ArgumentNullException("dateTimeProvider");
            if (schedule == null) throw new ArgumentNullException("schedule");
            if (kprSettings == null) throw new ArgumentNullException("kprSettings");

            _configuration = configuration;
            _dateTimeProvider = dateTimeProvider;
            _schedule = schedule;
            _kprSettings = kprSettings;
        }

        public string TaskName
        {
            get { return string.Format("Kpr sync task (database {0})", _configuration.Id); }
        }

        public void RunTask()
        {
            // Exchange sets the flag and returns its old value; if that was already 1, another run
            // is in progress, so this call returns without logging or touching the completion
            // time.
            if (Interlocked.Exchange(ref _isRunning, 1) == 1) return;
            SummaryLogger.Info(string.Format("KPR sync task started for database {0}.", _configuration.Id));

            try
            {
                Kpr.RunKprService(_configuration.ConnectionString, _kprSettings, CancellationToken.None);
            }
            catch(KprThrottleException exLimit)
            {
                // The deadline is merged, not overwritten, so an existing later block is kept.
                UpdateBlockedUntilUtc(exLimit.BlockedUntilUtc);
                Logger.Warn(string.Format("KPR sync task was throttled by the KPR cloud for database {0} and will automatically retry after {1:O} (UTC). RetryAfter={2}, RetryAfterHeader={3}",
                    _configuration.Id,
                    exLimit.BlockedUntilUtc,
                    exLimit.RetryAfter,
                    exLimit.RetryAfterHeaderValue));
            }
            catch(Exception ex)
            {
                Logger.Error(string.Format("KPR sync failed for database {0}.", _configuration.Id), ex);
            }
            finally
            {
                // The completion time is stamped after success, throttling and failure alike, so
                // the interval in ShouldRunNow counts from the end of every attempt.
                lock(_runCompletionLock)
                    _lastRunCompletion = _dateTimeProvider.Now;
                Interlocked.Exchange(ref _isRunning, 0);
                SummaryLogger.Info(string.Format("KPR sync task finished for database {0}.", _configuration.Id));
            }
        }

        public bool ShouldRunNow()
        {
            // CompareExchange with 0 and 0 is an atomic read that never changes the flag.
            if (Interlocked.CompareExchange(ref _isRunning, 0, 0) == 1) return false;

            DateTime now = _dateTimeProvider.Now;
            if (IsBlocked(now)) return false;
            if (!ScheduleHelper.ShouldRunOnDay(now.DayOfWeek, _schedule.ExecutionDays)) return false;

            bool isTimeWithinRange;
            // Example for a window that wraps midnight, StartTime 22:00 and EndTime 02:00: 23:30
            // passes on the first clause, 01:00 on the second, and 12:00 fails both. Equal start
            // and end take this first branch and match only that exact time of day.
            if (_schedule.StartTime <= _schedule.EndTime)
            {
                isTimeWithinRange = now.TimeOfDay >= _schedule.StartTime && now.TimeOfDay <= _schedule.EndTime;
            }
            else
            {
                // If the end time is less than the start time, assume it is referring to a day later
                isTimeWithinRange = now.TimeOfDay >= _schedule.StartTime || now.TimeOfDay <= _schedule.EndTime;
            }
            if (!isTimeWithinRange) return false;

            lock(_runCompletionLock)
            {
                if (_lastRunCompletion == null) return true;
                // The interval runs from the last completion, not the last start: with 30 minutes
                // and a completion at 10:00, a poll at 10:29 returns false and one at 10:30
                // returns true.
                return (now - _lastRunCompletion.Value) >= TimeSpan.FromMinutes(_schedule.TaskIntervalInMinutes);
            }
        }

        /// <summary>
        /// Converts the provider's time to UTC and compares it with the deadline; once the deadline
        /// is reached it is cleared, so later checks return false at once.
        /// </summary>
        private bool IsBlocked(DateTime now)
        {
            lock(_runCompletionLock)
            {
                if (_blockedUntilUtc == null) return false;

                DateTimeOffset currentUtc = ToUtc(now);
                if (currentUtc < _blockedUntilUtc.Value)
                {
                    Logger.Debug(string.Format("KPR sync for database {0} is throttled. CurrentUtc={1:O}, BlockedUntilUtc={2:O}",
                        _configuration.Id,
                        currentUtc,
                        _blockedUntilUtc.Value));
                    return true;
                }

                _blockedUntilUtc = null;
                return false;
            }
        }

        /// <summary>
        /// Only moves the deadline forward, so a later throttle with an earlier deadline cannot
        /// shorten a block already in force.
        /// </summary>
        private void UpdateBlockedUntilUtc(DateTimeOffset blockedUntilUtc)
        {
            lock(_runCompletionLock)
            {
                if (_blockedUntilUtc == null || blockedUntilUtc > _blockedUntilUtc.Value)
                    _blockedUntilUtc = blockedUntilUtc;
            }
        }

        /// <summary>
        /// ToUniversalTime treats a DateTime of Unspecified kind as local time before converting,
        /// and the result is given a zero offset.
        /// </summary>
        private static DateTimeOffset ToUtc(DateTime now)
        {
            return new DateTimeOffset(now.ToUniversalTime(), TimeSpan.Zero);
        }
    }
}
