/*
 * Wraps one scheduled task record held in a DataRow and pairs it with a trigger, so it can work
 * out when the task runs next and what state it is in. SetDataRow copies the columns into fields,
 * and the properties and scheduling methods work on those fields. Reading DataRow, DataTable or
 * DataSet writes the fields back through GetDataRow. A missing date is held as the
 * _firstBackupDate sentinel and turned back into DBNull on write. Update recomputes the start
 * time, then the next run time, then the status, because UpdateStatus compares against the dates
 * the first two steps produce. ShouldRun, BackupStarted and BackupFinished form the run cycle, and
 * all of them read the time from an injected clock.
 */
using System;
using System.Data;
using System.Diagnostics;
using Rallavik.Service;

namespace Rallavik.Backup
{
    public class ScheduledTask
    {
        /// <summary>
        /// Stored as a byte in the row's Status column. UpdateStatus handles None, HasNotRun,
        /// NoMoreRuns, NotScheduled, NoValidTriggers, Ready and Running, and throws for any other
        /// value, including Disabled and Terminated.
        /// </summary>
        public enum TaskStatus : byte
                       {
                           None = 0,
                           Ready = 1,
                           Running = 2,
                           Disabled = 3,
                           HasNotRun = 4,
                           NoMoreRuns = 5,
                           NotScheduled = 6,
                           Terminated = 7,
                           NoValidTriggers = 8
                       }

        public enum TaskType : byte
                       {
                           None = 0,
                           Backup = 1,
                           SMSService = 2
                       }

        /// <summary>
        /// Every current time read in this class comes from this provider; both constructors reject
        /// null.
        /// </summary>
        private readonly IDateTimeProvider _timeProvider;
        /// <summary>
        /// Stands for "no date" in every DateTime field. SetDataRow maps DBNull to it and
        /// GetDataRow maps it back to DBNull, so a real value equal to it would be written as null.
        /// </summary>
        private readonly DateTime _firstBackupDate = new DateTime(2001, 1, 1);
        /// <summary>
        /// The backing row. When the task is built without one it is null, so DataRow returns null
        /// and Delete does nothing.
        /// </summary>
        private DataRow _dataRow;
        private short _exitCode;
        private DateTime _lastRunTime;
        private DateTime _lastSuccessfulRuntime;
        private DateTime _nextRunTime;
        private short _noOfFailure;
        private string _resultDescription;
        private Guid _scheduledTaskGuid;
        private ScheduledTaskTrigger _scheduledTaskTrigger;
        private DateTime _startTime;
        private TaskStatus _status;
        private string _taskName;
        private TaskType _type;
        private string _workingFolder;

        /// <summary>
        /// Builds a task with no backing row. The fields keep their language defaults, so the dates
        /// are DateTime.MinValue rather than the sentinel and the status is None until they are set
        /// or cleared.
        /// </summary>
        public ScheduledTask(ScheduledTaskTrigger scheduledTaskTrigger, IDateTimeProvider timeProvider)
        {
            if (timeProvider == null) throw new ArgumentNullException("timeProvider");

            _timeProvider = timeProvider;
            _scheduledTaskTrigger = scheduledTaskTrigger;
        }

        public ScheduledTask(DataRow dataRow, ScheduledTaskTrigger scheduledTaskTrigger,
                             IDateTimeProvider timeProvider)
        {
            if (timeProvider == null) throw new ArgumentNullException("timeProvider");

            _timeProvider = timeProvider;
            // SetDataRow must run before the trigger is assigned, because a null row makes it call
            // Clear, which sets the trigger to null.
            SetDataRow(dataRow);
            _scheduledTaskTrigger = scheduledTaskTrigger;

            // A DBNull StartTime column arrives as the sentinel, and only then is the start taken
            // from the trigger, so a stored value wins.
            if (_startTime == _firstBackupDate)
            {
                UpdateStartTime();
            }

            // The same rule applies to the next run: a stored NextRunTime is kept, and a missing
            // one is computed from the trigger and the clock.
            if (_nextRunTime == _firstBackupDate)
            {
                UpdateNextRunTime();
            }

            // Runs last so the status rules see the start and next-run dates filled in above.
            UpdateStatus();
        }

        public Guid ScheduledTaskGUID
        {
            get { return _scheduledTaskGuid; }
            set { _scheduledTaskGuid = value; }
        }

        public string Name
        {
            get { return _taskName; }
            set { _taskName = value; }
        }

        public TaskStatus Status
        {
            get { return _status; }
            set { _status = value; }
        }

        public DateTime StartTime
        {
            get { return _startTime; }
            set { _startTime = value; }
        }

        public DateTime NextRunTime
        {
            get { return _nextRunTime; }
            set { _nextRunTime = value; }
        }

        public DateTime LastRunTime
        {
            get { return _lastRunTime; }
            set { _lastRunTime = value; }
        }

        public DateTime LastSuccessfulRuntime
        {
            get { return _lastSuccessfulRuntime; }
            set { _lastSuccessfulRuntime = value; }
        }

        public short ExitCode
        {
            get { return _exitCode; }
            set { _exitCode = value; }
        }

        public short NoOfFailure
        {
            get { return _noOfFailure; }
            set { _noOfFailure = value; }
        }

        public string ResultDescription
        {
            get { return _resultDescription; }
            set { _resultDescription = value; }
        }

        public string WorkingFolder
        {
            get { return _workingFolder; }
            set { _workingFolder = value; }
        }

        public TaskType Type
        {
            get { return _type; }
            set { _type = value; }
        }

        /// <summary>
        /// Reading this property has a side effect: GetDataRow first copies every field except the
        /// GUID into the row.
        /// </summary>
        public DataRow DataRow
        {
            get { return GetDataRow(); }
        }

        public DataTable DataTable
        {
            // Goes through DataRow, so reading the table also writes the fields back into the row.
            get
            {
                DataRow dataRow = DataRow;
                return dataRow != null ? dataRow.Table : null;
            }
        }

        public DataSet DataSet
        {
            get
            {
                DataTable dataTable = DataTable;
                return dataTable != null ? dataTable.DataSet : null;
            }
        }

        public ScheduledTaskTrigger Trigger
        {
            get { return _scheduledTaskTrigger; }
        }

        /// <summary>
        /// Resets every field to its empty value and drops the trigger, but keeps the backing row.
        /// Dates go to the sentinel, numbers to zero and strings to empty.
        /// </summary>
        public void Clear()
        {
            _scheduledTaskGuid = Guid.Empty;
            _taskName = "";
            _status = TaskStatus.None;
            _startTime = _firstBackupDate;
            _nextRunTime = _firstBackupDate;
            _lastRunTime = _firstBackupDate;
            _lastSuccessfulRuntime = _firstBackupDate;
            _exitCode = 0;
            _noOfFailure = 0;
            _resultDescription = "";
            _workingFolder = "";
            _type = TaskType.None;
            _scheduledTaskTrigger = null;
        }

        public void Update()
        {
            UpdateStartTime();
            UpdateNextRunTime();
            UpdateStatus();
        }

        /// <summary>
        /// Takes the trigger's StartDate combined with its hhmm StartTime. With no trigger the
        /// start falls back to the sentinel, which the status rules read as not scheduled.
        /// </summary>
        public void UpdateStartTime()
        {
            if (_scheduledTaskTrigger != null)
            {
                _startTime = _scheduledTaskTrigger.StartDateTime;
            }
            else
            {
                _startTime = _firstBackupDate;
            }
        }

        /// <summary>
        /// Looks for the first run-day occurrence of the trigger's start time that lies after now.
        /// With no trigger, or a trigger that is not scheduled, the result is the sentinel.
        /// </summary>
        public void UpdateNextRunTime()
        {
            if (_scheduledTaskTrigger != null)
            {
                if (_scheduledTaskTrigger.IsScheduled())
                {
                    // Starts from the sentinel so that, if no day in the window qualifies, the
                    // result reads as no next run.
                    _nextRunTime = _firstBackupDate;

                    // Only the repeat branch sets this flag, and it breaks out of the inner loop
                    // only. The flag carries that result out so the day loop stops too.
                    bool isValueSet = false;
                    // Checks today and the next seven days (i = 0 to 7). For example, with now at
                    // Wednesday 10:00 and a start of 0900 on Wednesday and Friday: Wednesday 09:00
                    // has passed, Thursday is not a run day, and Friday 09:00 is chosen. The
                    // eighth day lets a weekly task whose time has already passed today land on
                    // the same weekday next week.
                    for (int i = 0; i < 8; i++)
                    {
                        DateTime dateTime = _timeProvider.Now.Date;
                        dateTime = dateTime.Date.AddDays(i);

                        // StartTime is hhmm packed into a short. For example, 1430 gives hours 14
                        // and minutes 1430 - 1400 = 30.
                        var hours = (short) (_scheduledTaskTrigger.StartTime/100);
                        var minutes = (short) (_scheduledTaskTrigger.StartTime - (hours*100));

                        dateTime = dateTime.AddHours(hours);
                        dateTime = dateTime.AddMinutes(minutes);

                        if (_scheduledTaskTrigger.RunsAtDayOfWeek(dateTime.DayOfWeek))
                        {
                            // Only today needs a time check; any later run day is in the future,
                            // so the branch below takes it directly.
                            if (dateTime.Date == _timeProvider.Now.Date)
                            {
                                if (_scheduledTaskTrigger.EveryMinuteRepeat != null)
                                {
                                    // Should repeat during the day
                                    DateTime maxTime;
                                    // The repeat window ends at the trigger's EndTime2 today. With
                                    // no EndTime the window is unbounded, and only the day-change
                                    // test below stops the loop.
                                    if (_scheduledTaskTrigger.EndTime != null)
                                    {
                                        maxTime = _timeProvider.Now.Date;
                                        maxTime =
                                            maxTime.AddHours(
                                                _scheduledTaskTrigger.EndTime2.Hours);
                                        maxTime =
                                            maxTime.AddMinutes(
                                                _scheduledTaskTrigger.EndTime2.Minutes);
                                    }
                                    else
                                    {
                                        maxTime = DateTime.MaxValue;
                                    }

                                    byte everyMinuteRepeat = _scheduledTaskTrigger.EveryMinuteRepeat.Value;
                                    // Steps through today's repeat slots from the start time. For
                                    // example, with start 09:00, repeat 30, end 17:00 and now
                                    // 10:00: 09:00, 09:30 and 10:00 are not after now, but 10:30
                                    // is, so it becomes the next run.
                                    for (int j = 0;; j += everyMinuteRepeat)
                                    {
                                        DateTime tmpDateTime = dateTime.AddMinutes(j);
                                        // Stops at the window end, or once a step crosses
                                        // midnight, so the search moves on to the next day.
                                        if (tmpDateTime > maxTime ||
                                            tmpDateTime.DayOfWeek != dateTime.DayOfWeek)
                                        {
                                            break;
                                        }
                                        if (tmpDateTime > _timeProvider.Now)
                                        {
                                            _nextRunTime = tmpDateTime;
                                            isValueSet = true;
                                            break;
                                        }
                                    }
                                }
                                else
                                {
                                    // Without repeats, today's single slot counts only if it is
                                    // still ahead; otherwise the loop moves on to the next day.
                                    if (dateTime > _timeProvider.Now)
                                    {
                                        _nextRunTime = dateTime;
                                        break;
                                    }
                                }
                            }
                            else
                            {
                                _nextRunTime = dateTime;
                                break;
                            }
                        }

                        if (isValueSet)
                            break;
                    }
                }
                else
                {
                    _nextRunTime = _firstBackupDate;
                }
            }
            else
            {
                _nextRunTime = _firstBackupDate;
            }
        }

        /// <summary>
        /// Moves the status on from its current value, using the dates and the trigger. A case that
        /// jumps to Ready leaves the status as it was, and Ready and Running are not changed here.
        /// </summary>
        public void UpdateStatus()
        {
            switch (_status)
            {
                case TaskStatus.None:
                    HandleCaseNone();
                    break;
                case TaskStatus.HasNotRun:
                    // A task that has run but has no future run slot has finished its schedule;
                    // otherwise HasNotRun stays.
                    if (_lastRunTime != _firstBackupDate &&
                        (_nextRunTime == _firstBackupDate || _nextRunTime < _timeProvider.Now))
                    {
                        _status = TaskStatus.NoMoreRuns;
                    }
                    else
                    {
                        goto case TaskStatus.Ready;
                    }
                    break;

                case TaskStatus.NoMoreRuns:
                    // A finished task becomes Ready again once NextRunTime holds a future slot.
                    if (_nextRunTime != _firstBackupDate && _nextRunTime > _timeProvider.Now)
                    {
                        _status = TaskStatus.Ready;
                    }
                    else
                    {
                        goto case TaskStatus.Ready;
                    }
                    break;

                case TaskStatus.NotScheduled:
                    // Reclassifies a not-scheduled task once it has a start and an active trigger.
                    // Never run gives HasNotRun, run with no future slot gives NoMoreRuns, and
                    // anything else gives Ready.
                    if (_startTime != _firstBackupDate && _scheduledTaskTrigger.IsScheduled())
                    {
                        if (_lastRunTime == _firstBackupDate)
                        {
                            _status = TaskStatus.HasNotRun;
                        }
                        else
                        {
                            if (_nextRunTime == _firstBackupDate ||
                                _nextRunTime < _timeProvider.Now)
                            {
                                _status = TaskStatus.NoMoreRuns;
                            }
                            else
                            {
                                _status = TaskStatus.Ready;
                            }
                        }
                    }
                    else
                    {
                        goto case TaskStatus.Ready;
                    }
                    break;

                case TaskStatus.NoValidTriggers:
                    HandleNoTriggers();
                    break;

                case TaskStatus.Ready:
                case TaskStatus.Running:
                    break;

                default:
                    throw new InvalidOperationException(string.Format("Unknown TaskStatus '{0}'!", _status));
            }
        }

        /// <summary>
        /// Applies the same classification as HandleCaseNone once a trigger is present. While the
        /// trigger is still null, the status stays NoValidTriggers.
        /// </summary>
        private void HandleNoTriggers()
        {
            if (_scheduledTaskTrigger != null)
            {
                if (_startTime != _firstBackupDate)
                {
                    if (_scheduledTaskTrigger.IsScheduled())
                    {
                        if (_lastRunTime == _firstBackupDate)
                        {
                            _status = TaskStatus.HasNotRun;
                        }
                        else
                        {
                            if (_nextRunTime == _firstBackupDate ||
                                _nextRunTime < _timeProvider.Now)
                            {
                                _status = TaskStatus.NoMoreRuns;
                            }
                            else
                            {
                                _status = TaskStatus.Ready;
                            }
                        }
                    }
                    else
                    {
                        _status = TaskStatus.NotScheduled;
                    }
                }
                else
                {
                    _status = TaskStatus.NotScheduled;
                }
            }
        }

        /// <summary>
        /// Classifies a fresh task. For example: start set, trigger scheduled and last run equal to
        /// the sentinel gives HasNotRun; start set but no trigger gives NoValidTriggers; a sentinel
        /// start gives NotScheduled.
        /// </summary>
        private void HandleCaseNone()
        {
            if (_startTime != _firstBackupDate)
            {
                if (_scheduledTaskTrigger != null)
                {
                    if (_scheduledTaskTrigger.IsScheduled())
                    {
                        if (_lastRunTime == _firstBackupDate)
                        {
                            _status = TaskStatus.HasNotRun;
                        }
                        else
                        {
                            if (_nextRunTime == _firstBackupDate ||
                                _nextRunTime < _timeProvider.Now)
                            {
                                _status = TaskStatus.NoMoreRuns;
                            }
                            else
                            {
                                _status = TaskStatus.Ready;
                            }
                        }
                    }
                    else
                    {
                        _status = TaskStatus.NotScheduled;
                    }
                }
                else
                {
                    _status = TaskStatus.NoValidTriggers;
                }
            }
            else
            {
                _status = TaskStatus.NotScheduled;
            }
        }

        /// <summary>
        /// Copies every column into fields. DBNull dates become the sentinel, DBNull counts become
        /// 0, a DBNull ResultDescription becomes "" and a DBNull WorkingFolder becomes null. A null
        /// row clears all fields instead, and any cast or column failure is traced and rethrown.
        /// </summary>
        private void SetDataRow(DataRow dataRow)
        {
            try
            {
                _dataRow = dataRow;
                if (dataRow != null)
                {
                    _scheduledTaskGuid = (Guid)dataRow["ScheduledTaskGUID"];
                    // The name is trimmed on load, so a padded stored name is written back without
                    // its padding the next time DataRow is read.
                    _taskName = ((string)dataRow["TaskName"]).Trim();
                    _status = (TaskStatus)dataRow["Status"];
                    _startTime = dataRow["StartTime"] != DBNull.Value
                                           ? (DateTime)dataRow["StartTime"]
                                           : _firstBackupDate;
                    _nextRunTime = dataRow["NextRunTime"] != DBNull.Value
                                           ? (DateTime)dataRow["NextRunTime"]
                                           : _firstBackupDate;
                    _lastRunTime = dataRow["LastRunTime"] != DBNull.Value
                                           ? (DateTime)dataRow["LastRunTime"]
                                           : _firstBackupDate;
                    _lastSuccessfulRuntime = dataRow["LastSuccessfullRuntime"] != DBNull.Value
                                           ? (DateTime)dataRow["LastSuccessfullRuntime"]
                                           : _firstBackupDate;
                    _exitCode = dataRow["ExitCode"] != DBNull.Value ? (short)dataRow["ExitCode"] : (short)0;
                    _noOfFailure = dataRow["NoOfFailure"] != DBNull.Value ? (short)dataRow["NoOfFailure"] : (short)0;
                    _resultDescription = dataRow["ResultDescription"] != DBNull.Value
                                               ? (string)dataRow["ResultDescription"]
                                               : "";
                    _workingFolder = dataRow["WorkingFolder"] != DBNull.Value
                                               ? (string)dataRow["WorkingFolder"]
                                               : null;
                    _type = (TaskType)dataRow["Type"];
                }
                else
                {
                    Clear();
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw;
            }
        }

        /// <summary>
        /// Does the reverse of SetDataRow: sentinel dates, zero counts and an empty
        /// ResultDescription become DBNull. ScheduledTaskGUID is not written, so changing that
        /// property after load leaves the row's GUID as it was.
        /// </summary>
        private DataRow GetDataRow()
        {
            try
            {
                if (_dataRow != null)
                {
                    _dataRow["TaskName"] = _taskName;
                    _dataRow["Status"] = _status;
                    _dataRow["StartTime"] = _startTime != _firstBackupDate ? _startTime : DBNull.Value;
                    _dataRow["NextRunTime"] = _nextRunTime != _firstBackupDate ? _nextRunTime : DBNull.Value;
                    _dataRow["LastRunTime"] = _lastRunTime != _firstBackupDate ? _lastRunTime : DBNull.Value;
                    _dataRow["LastSuccessfullRuntime"] = _lastSuccessfulRuntime != _firstBackupDate ? _lastSuccessfulRuntime : DBNull.Value;
                    _dataRow["ExitCode"] = _exitCode != 0 ? _exitCode : DBNull.Value;
                    _dataRow["NoOfFailure"] = _noOfFailure != 0 ? _noOfFailure : DBNull.Value;
                    _dataRow["ResultDescription"] = _resultDescription != "" ? _resultDescription : DBNull.Value;
                    _dataRow["WorkingFolder"] = _workingFolder != "" ? _workingFolder : DBNull.Value;
                    _dataRow["Type"] = _type;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw;
            }
            return _dataRow;
        }

        /// <summary>
        /// Marks the row deleted through DataRow.Delete; the fields in memory are untouched.
        /// </summary>
        public void Delete()
        {
            if (_dataRow != null)
            {
                _dataRow.Delete();
            }
        }

        /// <summary>
        /// Adds a new row with a fresh GUID, status None, all dates and counts DBNull, and type
        /// Backup. Passing this row to the row constructor then fills the start and next run from
        /// the trigger and classifies the status.
        /// </summary>
        public static DataRow CreateNewDataRow(DataTable dataTable, string taskName)
        {
            DataRow dataRow;
            try
            {
                dataRow = dataTable.NewRow();
                dataRow["ScheduledTaskGUID"] = Guid.NewGuid();
                dataRow["TaskName"] = taskName;
                dataRow["Status"] = TaskStatus.None;
                dataRow["StartTime"] = DBNull.Value;
                dataRow["NextRunTime"] = DBNull.Value;
                dataRow["LastRunTime"] = DBNull.Value;
                dataRow["LastSuccessfullRuntime"] = DBNull.Value;
                dataRow["ExitCode"] = DBNull.Value;
                dataRow["NoOfFailure"] = DBNull.Value;
                dataRow["ResultDescription"] = DBNull.Value;
                dataRow["WorkingFolder"] = DBNull.Value;
                dataRow["Type"] = TaskType.Backup;

                dataTable.Rows.Add(dataRow);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw;
            }

            return dataRow;
        }

        /// <summary>
        /// There are two ways to get true. A long gap since the last success forces a run.
        /// Otherwise the task must be idle (None, Ready or HasNotRun), due (NextRunTime at or
        /// before the check time), on a run day, and inside the trigger's start-end window.
        /// </summary>
        public bool ShouldRun(DateTime timeToCheck)
        {
            // Was run more than one week ago
            if (_lastSuccessfulRuntime < timeToCheck.AddDays(-7))
            {
                // A task that has never succeeded holds the sentinel here, so it passes this test
                // whenever the check time is more than a week after the sentinel.
                return true;
            }
            TaskStatus taskStatus = Status;
            if ((taskStatus == TaskStatus.None || taskStatus == TaskStatus.Ready ||
                taskStatus == TaskStatus.HasNotRun) &&
                NextRunTime <= timeToCheck)
            {
                // For example, with a window of 08:00 to 18:00, a check at 18:00:00 passes because
                // both ends are inclusive, but one at 18:00:30 does not.
                if (Trigger.RunsAtDayOfWeek(timeToCheck.DayOfWeek) &&
                    IsInsideRunInterval(timeToCheck.TimeOfDay,
                                        Trigger.StartTime2,
                                        Trigger.EndTime2))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Compares only the time of day, so a window whose start is later than its end matches no
        /// time.
        /// </summary>
        private bool IsInsideRunInterval(TimeSpan timeToCheck, TimeSpan startTime, TimeSpan endTime)
        {
            return timeToCheck >= startTime && timeToCheck <= endTime;
        }

        /// <summary>
        /// With no trigger, the status goes back to None instead of Running.
        /// </summary>
        public void BackupStarted()
        {
            if (_scheduledTaskTrigger != null)
            {
                _status = TaskStatus.Running;
            }
            else
            {
                _status = TaskStatus.None;
            }
        }

        /// <summary>
        /// Recomputes the next slot after now, stamps the run time and sets Ready. It then records
        /// the success time or adds one failure; a success leaves NoOfFailure unchanged. With no
        /// trigger nothing changes, the status included.
        /// </summary>
        public void BackupFinished(bool ok)
        {
            if (_scheduledTaskTrigger != null)
            {
                UpdateNextRunTime();
                _lastRunTime = _timeProvider.Now;
                _status = TaskStatus.Ready;
                if (ok)
                {
                    _lastSuccessfulRuntime = _timeProvider.Now;
                }
                else
                {
                    _noOfFailure++;
                }
            }
        }
    }
}
