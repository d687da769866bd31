/*
 * Wraps one scheduled-task DataRow in an object, reading its columns into fields when constructed
 * and writing the fields back only when the DataRow, DataTable or DataSet getter is read. The
 * start time, next run time and status are worked out from a ScheduledTaskTrigger, which supplies
 * a start date, HHmm start and end times, weekday flags and an optional minute repeat. The
 * constructor loads the row, fills in any missing start and next run times, and sets the status
 * last, because UpdateStatus reads the times set before it. A caller uses TimeToRun to decide
 * whether to run, then calls StartBackup and FinishedBackup around the run. The run result is kept
 * only in the fields until the row is read again.
 */
using System;
using System.Diagnostics;
using System.Data;
using OPUS.DataAccess;

namespace OPUS.Data.DBTool
{
    /// <summary>
    /// Every change is made to the private fields first. The backing row goes stale until
    /// GetDataRow copies the fields into it, so save code must read DataRow, DataTable or DataSet
    /// after making changes.
    /// </summary>
    public class ScheduledTask
    {
        #region Public Enums

        /// <summary>
        /// The enum of the time status for a schedule task
        /// </summary>
        public enum TaskStatus : byte
        {
            /// <summary>
            /// The None
            /// </summary>
            None = 0,
            /// <summary>
            /// The Ready
            /// </summary>
            Ready = 1,
            /// <summary>
            /// The Running
            /// </summary>
            Running = 2,
            /// <summary>
            /// The Disabled
            /// </summary>
            Disabled = 3,
            /// <summary>
            /// The HasNotRun
            /// </summary>
            HasNotRun = 4,
            /// <summary>
            /// The NoMoreRuns
            /// </summary>
            NoMoreRuns = 5,
            /// <summary>
            /// The NotScheduled
            /// </summary>
            NotScheduled = 6,
            /// <summary>
            /// The Terminated
            /// </summary>
            Terminated = 7,
            /// <summary>
            /// The NoValidTriggers
            /// </summary>
            NoValidTriggers = 8
        }

        /// <summary>
        /// The type of a scheduled task
        /// </summary>
        public enum TaskType : byte
        {
            /// <summary>
            /// The none.
            /// </summary>
            None = 0,
            /// <summary>
            /// The backup.
            /// </summary>
            Backup = 1,
            /// <summary>
            /// The SMS. for the SMS Service
            /// </summary>
            SMSService = 2
        }

        #endregion Public Enums

        #region Private Variables

        private Guid _scheduledTaskGUID;
        private string _taskName;
        /// <summary>
        /// Starts as None so that UpdateStatus runs its full derivation when no row, or a row with
        /// status None, is loaded.
        /// </summary>
        private TaskStatus _status = TaskStatus.None;
        private DateTime _startTime;
        private DateTime _nextRunTime;
        private DateTime _lastRunTime;
        /// <summary>
        /// DateTime.MinValue stands for "never succeeded". TimeToRun treats that as older than
        /// seven days and so reports the task as due.
        /// </summary>
        private DateTime _lastSuccessfulRuntime;
        /// <summary>
        /// Zero is written to the row as DBNull, so a real exit code of 0 cannot be told apart from
        /// no exit code once stored.
        /// </summary>
        private short _exitCode;
        /// <summary>
        /// Only FinishedBackup(false) increases this count; nothing in this class lowers it.
        /// </summary>
        private short _noOfFailure;
        private string _resultDescription;
        private string _workingFolder;
        private TaskType _type = TaskType.None;
        /// <summary>
        /// The row this object loads from and writes back to. It may be null, in which case the
        /// data getters return null and Delete does nothing.
        /// </summary>
        private DataRow _dataRow;
        /// <summary>
        /// May be null. UpdateStartTime and UpdateNextRunTime then give MinValue, UpdateStatus
        /// gives NoValidTriggers from None, and StartBackup sets None instead of Running.
        /// </summary>
        private ScheduledTaskTrigger _scheduledTaskTrigger;

        #endregion Private Variables

        #region Public Properties

        /// <summary>
        /// Gets or sets the scheduled task GUID.
        /// </summary>
        /// <value>The scheduled task GUID.</value>
        public Guid ScheduledTaskGUID 
        {
            get 
            { 
                return _scheduledTaskGUID; 
            }
            set
            {
                _scheduledTaskGUID = value;
            }
        }

        /// <summary>
        /// Gets or sets the name of the task.
        /// </summary>
        /// <value>The name of the task.</value>
        public string Name 
        {
            get 
            { 
                return _taskName; 
            }
            set
            {
                _taskName = value;
            }
        }

        /// <summary>
        /// Gets or sets the status.
        /// </summary>
        /// <value>The status.</value>
        public TaskStatus Status 
        {
            get 
            { 
                return _status; 
            }
            set
            {
                _status = value;
            }
        }

        /// <summary>
        /// Gets or sets the start time.
        /// </summary>
        /// <value>The start time.</value>
        public DateTime StartTime 
        {
            get 
            { 
                return _startTime; 
            }
            set
            {
                _startTime = value;
            }
        }

        /// <summary>
        /// Gets or sets the next run time.
        /// </summary>
        /// <value>The next run time.</value>
        public DateTime NextRunTime 
        {
            get 
            { 
                return _nextRunTime; 
            }
            set
            {
                _nextRunTime = value;
            }
        }

        /// <summary>
        /// Gets or sets the last run time.
        /// </summary>
        /// <value>The last run time.</value>
        public DateTime LastRunTime 
        {
            get 
            { 
                return _lastRunTime; 
            }
            set
            {
                _lastRunTime = value;
            }
        }

        /// <summary>
        /// Gets or sets the last successful runtime.
        /// </summary>
        /// <value>The last successful runtime.</value>
        public DateTime LastSuccessfulRuntime
        {
            get
            {
                return _lastSuccessfulRuntime;
            }
            set
            {
                _lastSuccessfulRuntime = value;
            }
        }

        /// <summary>
        /// Gets or sets the exit code.
        /// </summary>
        /// <value>The exit code.</value>
        public short ExitCode 
        {
            get 
            { 
                return _exitCode; 
            }
            set
            {
                _exitCode = value;
            }
        }

        /// <summary>
        /// Gets or sets the no of failure.
        /// </summary>
        /// <value>The no of failure.</value>
        public short NoOfFailure
        {
            get
            {
                return _noOfFailure;
            }
            set
            {
                _noOfFailure = value;
            }
        }

        /// <summary>
        /// Gets or sets the result description.
        /// </summary>
        /// <value>The result description.</value>
        public string ResultDescription 
        {
            get 
            { 
                return _resultDescription; 
            }
            set
            {
                _resultDescription = value;
            }
        }

        /// <summary>
        /// Gets or sets the working folder.
        /// </summary>
        /// <value>The working folder.</value>
        public string WorkingFolder 
        {
            get 
            { 
                return _workingFolder; 
            }
            set
            {
                _workingFolder = value;
            }
        }

        /// <summary>
        /// Gets or sets the type.
        /// </summary>
        /// <value>The type.</value>
        public TaskType Type 
        {
            get 
            { 
                return _type; 
            }
            set
            {
                _type = value;
            }
        }

        /// <summary>
        /// Gets the data row.
        /// </summary>
        /// <value>The data row.</value>
        public DataRow DataRow
        {
            get
            {
                // Reading this property is not side-effect free: GetDataRow first copies every
                // field back into the row.
                return GetDataRow();
            }
        }

        /// <summary>
        /// Gets the data table.
        /// </summary>
        /// <value>The data table.</value>
        public DataTable DataTable
        {
            get
            {
                DataTable _dataTable = null;
                // Goes through the DataRow getter, so reading the table also pushes the current
                // field values into the row.
                DataRow dataRow = DataRow;
                if (dataRow != null)
                {
                    _dataTable = dataRow.Table;
                }
                else
                {
                    _dataTable = null;
                }
                return _dataTable;
            }
        }

        /// <summary>
        /// Gets the data set.
        /// </summary>
        /// <value>The data set.</value>
        public DataSet DataSet
        {
            get
            {
                DataSet _dataSet = null;
                // Reaches the DataSet through the DataTable getter, which in turn writes the
                // fields into the row, so the same write-back side effect applies.
                DataTable dataTable = DataTable;
                if (dataTable != null)
                {
                    _dataSet = dataTable.DataSet;
                }
                else
                {
                    _dataSet = null;
                }
                return _dataSet;
            }
        }

        /// <summary>
        /// Gets the trigger.
        /// </summary>
        /// <value>The trigger.</value>
        public ScheduledTaskTrigger Trigger
        {
            get
            {
                return _scheduledTaskTrigger;
            }
        }

        #endregion Public Properties

        #region Constructors

        /// <summary>
        /// Default Constructor.
        /// </summary>
        private ScheduledTask()
        {
            // We don't want this used.
            throw new NotSupportedException();
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="dataRow">The data row.</param>
        /// <param name="scheduledTaskTrigger">The scheduled task trigger.</param>
        public ScheduledTask(DataRow dataRow, ScheduledTaskTrigger scheduledTaskTrigger)
        {
            // The row must be loaded first, because the checks below decide whether to derive
            // times based on what the row held.
            SetDataRow(dataRow);
            _scheduledTaskTrigger = scheduledTaskTrigger;
            // The start time is only derived from the trigger when the StartTime column was DBNull
            // (loaded as MinValue). A stored value is kept as is.
            if (_startTime == DateTime.MinValue)
                UpdateStartTime();
            // Likewise, a NextRunTime already stored in the row is kept, even if it is now in the
            // past.
            if (_nextRunTime == DateTime.MinValue)
                UpdateNextRunTime();
            // Runs last because it reads _startTime, _nextRunTime and _lastRunTime, which were set
            // above.
            UpdateStatus();
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Clears the properties on this object.
        /// </summary>
        public void Clear()
        {
            // Resets the fields to the same sentinels that GetDataRow turns into DBNull. _dataRow
            // is left as it is.
            _scheduledTaskGUID = Guid.Empty;
            _taskName = "";
            _status = TaskStatus.None;
            _startTime = DateTime.MinValue;
            _nextRunTime = DateTime.MinValue;
            _lastRunTime = DateTime.MinValue;
            _lastSuccessfulRuntime = DateTime.MinValue;
            _exitCode = 0;
            _noOfFailure = 0;
            _resultDescription = "";
            _workingFolder = "";
            _type = TaskType.None;

            // Dropping the trigger means a later Update yields MinValue times, and a status of
            // NoValidTriggers when it starts from None.
            _scheduledTaskTrigger = null;
        }

        /// <summary>
        /// Updates the start time, next run time and status.
        /// </summary>
        public void Update()
        {
            // The order matters: the next run time does not depend on the start time, but
            // UpdateStatus reads both, so it must come last.
            UpdateStartTime();
            UpdateNextRunTime();
            UpdateStatus();
        }

        /// <summary>
        /// Updates the start time.
        /// </summary>
        public void UpdateStartTime()
        {
            // The trigger's StartDateTime is its start date at the HHmm start time, or MinValue
            // when the trigger has no start date.
            if (_scheduledTaskTrigger != null)
                _startTime = _scheduledTaskTrigger.StartDateTime;
            else
                _startTime = DateTime.MinValue;
        }

        /// <summary>
        /// Updates the next run time.
        /// </summary>
        public void UpdateNextRunTime()
        {
            if (_scheduledTaskTrigger != null)
            {
                // IsScheduled needs both a start date and at least one weekday flag. Otherwise
                // there is no next run.
                if (_scheduledTaskTrigger.IsScheduled())
                {
                    // Reset first so that the result stays MinValue if no matching slot is found
                    // in the loop below.
                    _nextRunTime = DateTime.MinValue;

                    bool foundNextRunTime = false;
                    // Checks today plus the next seven days. That way, when today's slot has
                    // already passed, the same weekday a week later can still be reached.
                    for (int i = 0; i < 8; i++)
                    {
                        if (foundNextRunTime)
                            break;

                        DateTime checkDateTime = DateTime.Today;
                        checkDateTime = checkDateTime.Date.AddDays(i);
                        // The trigger stores times as HHmm in one short. For example, 1430 gives
                        // HH = 14 and mm = 1430 - 1400 = 30.
                        short HH = (short)(_scheduledTaskTrigger.StartTime / 100);
                        short mm = (short)(_scheduledTaskTrigger.StartTime - (HH * 100));
                        checkDateTime = checkDateTime.AddHours(HH);
                        checkDateTime = checkDateTime.AddMinutes(mm);

                        // The flag test maps the weekday to its RunAtDayFlags bit, so a day that
                        // is not selected is skipped whatever the time.
                        if (_scheduledTaskTrigger.RunsAtDayOfWeek(checkDateTime.DayOfWeek))
                        {
                            // Today is handled differently because its slot may already be behind
                            // the current time. Later days simply take the start time.
                            if (checkDateTime.Date.Ticks == DateTime.Today.Ticks)
                            {
                                if (_scheduledTaskTrigger.EveryMinuteRepeat.HasValue)
                                {
                                    DateTime endDateTime = DateTime.MinValue;
                                    // The repeat window ends at the trigger's HHmm end time today.
                                    // With no end time it is unbounded (MaxValue), and the loop is
                                    // then limited only by midnight.
                                    if (_scheduledTaskTrigger.EndTime.HasValue)
                                    {
                                        endDateTime = DateTime.Today;
                                        HH = (short)(_scheduledTaskTrigger.EndTime / 100);
                                        mm = (short)(_scheduledTaskTrigger.EndTime - (HH * 100));
                                        endDateTime = endDateTime.AddHours(HH);
                                        endDateTime = endDateTime.AddMinutes(mm);
                                    }
                                    else
                                    {
                                        endDateTime = DateTime.MaxValue;
                                    }

                                    DateTime newCheckDateTime = checkDateTime;
                                    byte EveryMinuteRepeat = _scheduledTaskTrigger.EveryMinuteRepeat.Value;
                                    // Steps from the start time in repeat-minute increments and
                                    // takes the first slot after now. For example, with start
                                    // 0800, repeat 15 and now 09:07, it goes 08:00, 08:15 … 09:00,
                                    // 09:15, and 09:15 is chosen.
                                    for (int j = 0; ;j += EveryMinuteRepeat )
                                    {
                                        newCheckDateTime = checkDateTime.AddMinutes(j);
                                        // Stops once past the end time, or once the step crosses
                                        // midnight into the next weekday. The outer loop then
                                        // moves on to the next matching day.
                                        if ((newCheckDateTime.Ticks > endDateTime.Ticks) || 
                                            (newCheckDateTime.DayOfWeek != checkDateTime.DayOfWeek))
                                            break;
                                        if (newCheckDateTime.Ticks > DateTime.Now.Ticks)
                                        {
                                            _nextRunTime = newCheckDateTime;
                                            foundNextRunTime = true;
                                            break;
                                        }
                                    }
                                }
                                else if (checkDateTime.Ticks > DateTime.Now.Ticks)
                                {
                                    _nextRunTime = checkDateTime;
                                    foundNextRunTime = true;
                                    break;
                                }
                            }
                            else
                            {
                                // On any later matching day, the first slot is the start time
                                // itself, whether or not a repeat is set.
                                _nextRunTime = checkDateTime;
                                foundNextRunTime = true;
                                break;
                            }
                        }
                    }
                }
                else
                {
                    // A trigger without a start date or weekdays gives no next run, which
                    // UpdateStatus then uses to report NoMoreRuns or NotScheduled.
                    _nextRunTime = DateTime.MinValue;
                }
            }
            else
            {
                _nextRunTime = DateTime.MinValue;
            }
        }

        /// <summary>
        /// Updates the status.
        /// </summary>
        public void UpdateStatus()
        {
            // Works as a transition from the current status. Ready, Running, Disabled and
            // Terminated are left unchanged here, so only the run methods or a setter move a task
            // out of them.
            switch (_status)
            {
                case TaskStatus.None:
                    // A start time of MinValue means the trigger has no start date (or there is no
                    // trigger), so the task is treated as not scheduled.
                    if (_startTime != DateTime.MinValue)
                    {
                        if (_scheduledTaskTrigger != null)
                        {
                            if (_scheduledTaskTrigger.IsScheduled())
                            {
                                // A scheduled task that has never run is HasNotRun, whatever its
                                // next run time.
                                if (_lastRunTime == DateTime.MinValue)
                                {
                                    _status = TaskStatus.HasNotRun;
                                }
                                else if ((_nextRunTime == DateTime.MinValue) || (_nextRunTime.Ticks < DateTime.Now.Ticks))
                                {
                                    _status = TaskStatus.NoMoreRuns;
                                }
                                else
                                {
                                    _status = TaskStatus.Ready;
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
                    break;

                case TaskStatus.HasNotRun:
                    // HasNotRun changes only after a run has been recorded and no future slot
                    // remains. It never moves straight to Ready here.
                    if ((_lastRunTime != DateTime.MinValue) &&
                        ((_nextRunTime == DateTime.MinValue) || (_nextRunTime.Ticks < DateTime.Now.Ticks)))
                    {
                        _status = TaskStatus.NoMoreRuns;
                    }
                    break;

                case TaskStatus.NoMoreRuns:
                    // Any future next run time brings a task back from NoMoreRuns to Ready, for
                    // example after UpdateNextRunTime finds a slot next week.
                    if ((_nextRunTime != DateTime.MinValue) && (_nextRunTime.Ticks > DateTime.Now.Ticks))
                    {
                        _status = TaskStatus.Ready;
                    }
                    break;

                case TaskStatus.NotScheduled:
                    // Uses the same HasNotRun, NoMoreRuns or Ready outcome as the None case, but
                    // only once a start time exists and the trigger reports itself scheduled.
                    if ((_startTime != DateTime.MinValue) && (_scheduledTaskTrigger.IsScheduled()))
                    {
                        if (_lastRunTime == DateTime.MinValue)
                        {
                            _status = TaskStatus.HasNotRun;
                        }
                        else if ((_nextRunTime == DateTime.MinValue) || (_nextRunTime.Ticks < DateTime.Now.Ticks))
                        {
                            _status = TaskStatus.NoMoreRuns;
                        }
                        else
                        {
                            _status = TaskStatus.Ready;
                        }
                    }
                    break;

                case TaskStatus.NoValidTriggers:
                    // Without a trigger the status stays NoValidTriggers. Once one is present, the
                    // same derivation as for None is applied.
                    if (_scheduledTaskTrigger != null)
                    {
                        if (_startTime != DateTime.MinValue)
                        {
                            if (_scheduledTaskTrigger.IsScheduled())
                            {
                                if (_lastRunTime == DateTime.MinValue)
                                {
                                    _status = TaskStatus.HasNotRun;
                                }
                                else if ((_nextRunTime == DateTime.MinValue) || (_nextRunTime.Ticks < DateTime.Now.Ticks))
                                {
                                    _status = TaskStatus.NoMoreRuns;
                                }
                                else
                                {
                                    _status = TaskStatus.Ready;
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
                    break;

                case TaskStatus.Ready:
                    break;

                case TaskStatus.Running:
                    break;

                case TaskStatus.Disabled:
                    break;

                case TaskStatus.Terminated:
                    break;

                default:
                    break;
            }
        }

        #endregion Public Methods

        #region Private Methods

        /// <summary>
        /// Sets the data row.
        /// </summary>
        /// <param name="dataRow">The data row.</param>
        /// <returns></returns>
        private bool SetDataRow(DataRow dataRow)
        {
            // Returns false for a null row, but the constructor ignores the result; the fields are
            // simply cleared in that case.
            bool retVal = false;
            try
            {
                _dataRow = dataRow;
                if (dataRow != null)
                {
                    // Casts go straight from the column values, so a missing column or a column of
                    // an unexpected type throws. The exception is traced and then rethrown to the
                    // caller.
                    _scheduledTaskGUID = (Guid)dataRow["ScheduledTaskGUID"];
                    // Leading and trailing spaces are trimmed from the name, so they are not
                    // written back when the row is next refreshed.
                    _taskName = ((string)dataRow["TaskName"]).Trim();
                    _status = (TaskStatus)dataRow["Status"];
                    // DBNull is loaded as DateTime.MinValue, the sentinel that GetDataRow turns
                    // back into DBNull. A null time therefore makes a round trip unchanged.
                    _startTime = (dataRow["StartTime"] != System.DBNull.Value ? (DateTime)dataRow["StartTime"] : DateTime.MinValue);
                    _nextRunTime = (dataRow["NextRunTime"] != System.DBNull.Value ? (DateTime)dataRow["NextRunTime"] : DateTime.MinValue);
                    _lastRunTime = (dataRow["LastRunTime"] != System.DBNull.Value ? (DateTime)dataRow["LastRunTime"] : DateTime.MinValue); 
                    _lastSuccessfulRuntime = (dataRow["LastSuccessfullRuntime"] != System.DBNull.Value ? (DateTime)dataRow["LastSuccessfullRuntime"] : DateTime.MinValue);
                    // A null ExitCode or NoOfFailure becomes 0, matching GetDataRow, which stores
                    // 0 as DBNull.
                    _exitCode = (dataRow["ExitCode"] != System.DBNull.Value ? (short)dataRow["ExitCode"] : (short)0);
                    _noOfFailure = (dataRow["NoOfFailure"] != System.DBNull.Value ? (short)dataRow["NoOfFailure"] : (short)0);
                    _resultDescription = (dataRow["ResultDescription"] != System.DBNull.Value ? (string)dataRow["ResultDescription"] : "");
                    // Unlike the other strings, a null WorkingFolder is loaded as null rather than
                    // an empty string.
                    _workingFolder = (dataRow["WorkingFolder"] != System.DBNull.Value ? (string)dataRow["WorkingFolder"] : null);
                    _type = (TaskType)dataRow["Type"];
                    retVal = true;
                }
                else
                {
                    // A null row resets every field, including the trigger reference, which the
                    // constructor then sets again right after this call.
                    Clear();
                    retVal = false;
                }
            }
            catch (Exception e)
            {
                Trace.WriteLine("Exception: " + e.Message);
                throw;
            }
            return retVal;
        }

        /// <summary>
        /// Gets the data row.
        /// </summary>
        /// <returns></returns>
        private DataRow GetDataRow()
        {
            try
            {
                if (_dataRow != null)
                {
                    // The task GUID is not written back, so changing ScheduledTaskGUID on this
                    // object never reaches the row.
                    _dataRow["TaskName"] = _taskName;
                    _dataRow["Status"] = _status;
                    // Each sentinel (MinValue, 0, empty string) is written as DBNull, mirroring
                    // how SetDataRow reads DBNull.
                    _dataRow["StartTime"] = (_startTime != DateTime.MinValue ? _startTime : System.DBNull.Value);
                    _dataRow["NextRunTime"] = (_nextRunTime != DateTime.MinValue ? _nextRunTime : System.DBNull.Value);
                    _dataRow["LastRunTime"] = (_lastRunTime != DateTime.MinValue ? _lastRunTime : System.DBNull.Value);
                    _dataRow["LastSuccessfullRuntime"] = (_lastSuccessfulRuntime != DateTime.MinValue ? _lastSuccessfulRuntime : System.DBNull.Value);
                    _dataRow["ExitCode"] = (_exitCode != 0 ? _exitCode : System.DBNull.Value);
                    _dataRow["NoOfFailure"] = (_noOfFailure != 0 ? _noOfFailure : System.DBNull.Value);
                    _dataRow["ResultDescription"] = (_resultDescription != "" ? _resultDescription : System.DBNull.Value);
                    _dataRow["WorkingFolder"] = (_workingFolder != "" ? _workingFolder : System.DBNull.Value);
                    // The enums are assigned as enum values. How they are stored depends on the
                    // column's data type, which is defined where the table is built.
                    _dataRow["Type"] = _type;
                }
            }
            catch (Exception e)
            {
                Trace.WriteLine("Exception: " + e.Message);
                throw;
            }
            return _dataRow;
        }

        /// <summary>
        /// Deletes this instance.
        /// </summary>
        public void Delete()
        {
            if (_dataRow != null)
            {
                // DataRow.Delete marks the row as deleted in its table, or removes it outright if
                // it was added and its changes were never accepted. The fields on this object are
                // not cleared.
                _dataRow.Delete();
            }
        }

        #endregion Private Methods

        #region Static Methods

        /// <summary>
        /// Creates the new data row.
        /// </summary>
        /// <param name="dataTable">The data table.</param>
        /// <param name="taskName">Name of the task.</param>
        /// <returns></returns>
        public static DataRow CreateNewDataRow(DataTable dataTable, string taskName)
        {
            DataRow retVal = null;
            try
            {
                // The row gets a fresh GUID, status None and type Backup, and all optional columns
                // are set to DBNull. It is added to the table at once, then passed to the
                // constructor to make the object.
                retVal = dataTable.NewRow();
                retVal["ScheduledTaskGUID"] = Guid.NewGuid();
                retVal["TaskName"] = taskName;
                retVal["Status"] = TaskStatus.None;
                // Leaving StartTime and NextRunTime as DBNull makes the constructor derive them
                // from the trigger.
                retVal["StartTime"] = System.DBNull.Value;
                retVal["NextRunTime"] = System.DBNull.Value;
                retVal["LastRunTime"] = System.DBNull.Value;
                retVal["LastSuccessfullRuntime"] = System.DBNull.Value;
                retVal["ExitCode"] = System.DBNull.Value;
                retVal["NoOfFailure"] = System.DBNull.Value;
                retVal["ResultDescription"] = System.DBNull.Value;
                retVal["WorkingFolder"] = System.DBNull.Value;
                retVal["Type"] = TaskType.Backup;
                // Rows.Add throws if a constraint on the table fails, such as a column that does
                // not allow nulls. That exception is traced and rethrown like the others.
                dataTable.Rows.Add(retVal);
            }
            catch (Exception e)
            {
                Trace.WriteLine("Exception: " + e.Message);
                throw;
            }
            return retVal;
        }

        #endregion Static Methods

        /// <summary>
        /// Determines whether [is time to run].
        /// </summary>
        /// <returns>
        /// 	<c>true</c> if [is time to run]; otherwise, <c>false</c>.
        /// </returns>
        public bool TimeToRun()
        {
            // A task that is disabled, not scheduled or already running is never due. Every other
            // status, including NoMoreRuns and HasNotRun, goes on to the checks below.
            if ((_status != TaskStatus.Disabled) && (_status != TaskStatus.NotScheduled) && (_status != TaskStatus.Running))
            {
                // If there has been no successful run for more than seven days (or ever, since
                // MinValue is earlier than any date), the task is due at once, whatever the day or
                // time window.
                if (_lastSuccessfulRuntime < Microsoft.VisualBasic.DateAndTime.Now.AddDays(-7))
                {
                    return true;
                }
                // Reads the trigger through the property, so this path needs a trigger to be
                // present.
                if (Trigger.RunsAtDayOfWeek(DateTime.Now.DayOfWeek))
                {
                    DateTime startDateTime = DateTime.Now;
                    short startHHmm = Trigger.StartTime;
                    // Builds today's window from the HHmm values using / and %. For example, a
                    // start of 2230 gives 22:30 and an end of 2359 gives 23:59.
                    DateTime startOfDay = new DateTime(startDateTime.Year, startDateTime.Month, startDateTime.Day, startHHmm / 100, startHHmm % 100, 0);
                    short? endHHmm = Trigger.EndTime;
                    // With no end time, the window stays open until midnight at the latest,
                    // because only today's date is used for the start.
                    DateTime endOfDay = endHHmm.HasValue
                        ? new DateTime(startDateTime.Year, startDateTime.Month, startDateTime.Day, (int)(endHHmm / 100), (int)(endHHmm % 100), 0)
                        : DateTime.MaxValue;
                    // All three comparisons are strict. The task is due only inside today's window
                    // and only after the stored NextRunTime, so a run exactly at the start minute
                    // does not count.
                    if ((DateTime.Now > startOfDay) && (DateTime.Now < endOfDay) && (DateTime.Now > NextRunTime))
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Marking the task Running makes TimeToRun return false until FinishedBackup sets it back
        /// to Ready.
        /// </summary>
        public void StartBackup()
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
        /// Records the outcome of a run on the fields only. The row is updated the next time
        /// DataRow or one of its related getters is read.
        /// </summary>
        public void FinishedBackup(bool OK)
        {
            if (_scheduledTaskTrigger != null)
            {
                // Called while the current slot is already in the past, so it picks the following
                // slot. That moves NextRunTime forward and stops TimeToRun from firing again in
                // the same slot.
                UpdateNextRunTime();
                _lastRunTime = DateTime.Now;
                // Always goes back to Ready, even when UpdateNextRunTime found no further slot.
                // UpdateStatus is not called here.
                _status = TaskStatus.Ready;
                if (OK)
                {
                    // Only a successful run resets the seven-day catch-up check in TimeToRun.
                    // After a failure that check can keep reporting the task as due.
                    _lastSuccessfulRuntime = DateTime.Now;
                }
                else
                {
                    _noOfFailure++;
                }
            }
        }

    }
}
