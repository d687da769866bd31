using System;
using System.Diagnostics;
using System.Data;
using OPUS.DataAccess;


namespace OPUS.Data.DBTool
{
    /// <summary>
    /// The weekly trigger for one task: allowed weekdays, a start date, a daily start time, an
    /// optional end time and an optional repeat interval in minutes. It is backed by a DataRow in
    /// the same way as the task.
    /// </summary>
    public class ScheduledTaskTrigger
    {
        #region Public Enums

        /// <summary>
        /// Enum for the day of the week that the task can be ran.
        /// </summary>
        [Flags]
        public enum RunAtDayFlags : byte
        {
            None = 0,
            /// <summary>
            /// These are bit flags. Days combine with OR, so Monday | Friday = 17 and Saturday |
            /// Sunday = 96.
            /// </summary>
            Monday = 1,
            Tuesday = 2,
            Wednesday = 4,
            Thursday = 8,
            Friday = 16,
            Saturday = 32,
            Sunday = 64
        }

        #endregion Public Enums

        #region Private Variables

        private Guid _scheduledTaskTriggerGUID;
        private Guid _scheduledTask_GUID;
        private DateTime _startDate;
        /// <summary>
        /// Stored in the row as a single byte holding the combined day flags.
        /// </summary>
        private RunAtDayFlags _runAtDay;
        /// <summary>
        /// A time of day written as HHmm, so 930 means 09:30 and 0 means midnight.
        /// </summary>
        private short _startTime;
        /// <summary>
        /// Also HHmm. Null means no end, so repeats run until midnight.
        /// </summary>
        private short? _endTime;
        /// <summary>
        /// The repeat interval in minutes, from 0 to 255. Null means the task runs once a day at
        /// the start time.
        /// </summary>
        private byte? _everyMinuteRepeat;
        private DataRow _dataRow;
        private ScheduledTask _scheduledTask;

        #endregion Private Variables

        #region Public Properties

        /// <summary>
        /// Gets or sets the scheduled task trigger GUID.
        /// </summary>
        /// <value>The scheduled task trigger GUID.</value>
        public Guid ScheduledTaskTriggerGUID 
        {
            get 
            { 
                return _scheduledTaskTriggerGUID; 
            }
            set
            {
                _scheduledTaskTriggerGUID = value;
            }
        }

        /// <summary>
        /// Gets or sets the scheduled task GUID.
        /// </summary>
        /// <value>The scheduled task GUID.</value>
        public Guid ScheduledTask_GUID 
        {
            get 
            { 
                return _scheduledTask_GUID; 
            }
            set
            {
                _scheduledTask_GUID = value;
            }
        }

        /// <summary>
        /// Gets or sets the start date.
        /// </summary>
        /// <value>The start date.</value>
        public DateTime StartDate 
        {
            get 
            { 
                return _startDate; 
            }
            set
            {
                _startDate = value;
            }
        }

        /// <summary>
        /// Gets the start date time.
        /// </summary>
        /// <value>The start date time.</value>
        public DateTime StartDateTime
        {
            get
            {
                DateTime returnDateTime = DateTime.MinValue;
                // MinValue for the start date means not scheduled. The combined value then stays
                // MinValue, and ScheduledTask.UpdateStartTime copies that, which leaves the task
                // NotScheduled.
                if (_startDate != DateTime.MinValue)
                {
                    returnDateTime = _startDate.Date;
                    // Splits HHmm: 1745 gives hour 17 and minute 45, which are added to the start
                    // date at midnight.
                    short hour = (short)(_startTime / 100);
                    short minute = (short)(_startTime - (hour * 100));
                    returnDateTime = returnDateTime.AddHours(hour);
                    returnDateTime = returnDateTime.AddMinutes(minute);
                }
                else
                {
                    returnDateTime = DateTime.MinValue;
                }
                return returnDateTime;
            }
        }

        /// <summary>
        /// Gets or sets the run at day.
        /// </summary>
        /// <value>The run at day.</value>
        public RunAtDayFlags RunAtDay
        {
            get
            {
                return _runAtDay;
            }
            set
            {
                _runAtDay = value;
            }
        }

        /// <summary>
        /// Gets or sets the start time.
        /// </summary>
        /// <value>The start time.</value>
        public short StartTime 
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
        /// Returns the start date as a string.
        /// </summary>
        /// <value>The start time string.</value>
        public string StartTimeString
        {
            //HHmm
            get 
            {
                // Turns HHmm into text. 905 becomes "09:05" because of the two-digit format.
                short HH = (short)(_startTime / 100);
                short mm = (short)(_startTime - (HH * 100));
                return (string.Format("{0:00}:{1:00}", HH, mm));    
            }
        }

        /// <summary>
        /// Gets or sets the end time.
        /// </summary>
        /// <value>The end time.</value>
        public short? EndTime 
        {
            get 
            { 
                return _endTime; 
            }
            set
            {
                _endTime = value;
            }
        }

        /// <summary>
        /// Returns the end date as a string.
        /// </summary>
        /// <value>The end time string.</value>
        public string EndTimeString
        {
            //HHmm
            get
            {
                string returnString = "";
                // When there is no end time, an empty string is returned, not a time.
                if (_endTime != null)
                {
                    short HH = (short)(_endTime / 100);
                    short mm = (short)(_endTime - (HH * 100));
                    returnString = string.Format("{0:00}:{1:00}", HH, mm);
                }
                else
                {
                    returnString = "";
                }
                return returnString;
            }
        }

        /// <summary>
        /// Gets or sets the every minute repeat.
        /// </summary>
        /// <value>The every minute repeat.</value>
        public byte? EveryMinuteRepeat 
        {
            get 
            { 
                return _everyMinuteRepeat; 
            }
            set
            {
                _everyMinuteRepeat = value;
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
        /// Gets or sets the task.
        /// </summary>
        /// <value>The task.</value>
        public ScheduledTask Task
        {
            get
            {
                return _scheduledTask;
            }
            set
            {
                _scheduledTask = value;
                // Reads the task's GUID, so assigning null throws here after the reference is
                // already stored.
                _scheduledTask_GUID = _scheduledTask.ScheduledTaskGUID;
            }
        }

        #endregion Public Properties

        #region Constructors

        /// <summary>
        /// Default Constructor.
        /// </summary>
        private ScheduledTaskTrigger()
        {
            // We don't want this used.
            throw new NotSupportedException();
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="dataRow">The data row.</param>
        public ScheduledTaskTrigger(DataRow dataRow)
        {
            SetDataRow(dataRow);
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Clears the properties on this object.
        /// </summary>
        public void Clear()
        {
            _scheduledTaskTriggerGUID = Guid.Empty;
            _scheduledTask_GUID = Guid.Empty;
            _startDate = DateTime.MinValue;
            _runAtDay = RunAtDayFlags.None;
            _startTime = 0;
            _endTime = null;
            _everyMinuteRepeat = null;
        }

        /// <summary>
        /// Determines whether this instance is scheduled.
        /// </summary>
        /// <returns>
        /// 	<c>true</c> if this instance is scheduled; otherwise, <c>false</c>.
        /// </returns>
        public bool IsScheduled()
        {
            bool retVal = false;
            // A trigger counts as scheduled only when it has a real start date and at least one
            // weekday. The start time, end time and repeat are not checked.
            if ((_startDate != DateTime.MinValue) && (_runAtDay != RunAtDayFlags.None))
            {
                retVal = true;
            }
            else
            {
                retVal = false;
            }
            return retVal;
        }

        /// <summary>
        /// Determines whether [is runs at day of week] [the specified day of week].
        /// </summary>
        /// <param name="dayOfWeek">The day of week.</param>
        /// <returns>
        /// 	<c>true</c> if [is runs at day of week] [the specified day of week]; otherwise, <c>false</c>.
        /// </returns>
        public bool RunsAtDayOfWeek(DayOfWeek dayOfWeek)
        {
            bool retVal = false;
            RunAtDayFlags dayFlag = GetRunAtDayFlagsFromDayOfWeek(dayOfWeek);
            if (dayFlag != RunAtDayFlags.None)
            {
                // Tests whether the day's bit is set in the combined flags. With Monday |
                // Wednesday (5), Wednesday (4) gives 4 & 5 = 4, which is not 0, so it returns
                // true.
                retVal = ((dayFlag & _runAtDay) != 0);
            }
            else
            {
                retVal = false;
            }
            return retVal;
        }

        /// <summary>
        /// Gets the run at flags from day of week.
        /// </summary>
        /// <param name="dayOfWeek">The day of week.</param>
        /// <returns></returns>
        public static RunAtDayFlags GetRunAtDayFlagsFromDayOfWeek(DayOfWeek dayOfWeek)
        {
            RunAtDayFlags runDay = RunAtDayFlags.None;
            // DayOfWeek starts at Sunday = 0, so its values cannot be used directly as bit
            // positions. This switch maps each day to its flag.
            switch (dayOfWeek)
            {
                case DayOfWeek.Monday:
                    runDay = RunAtDayFlags.Monday;
                    break;
                case DayOfWeek.Tuesday:
                    runDay = RunAtDayFlags.Tuesday;
                    break;
                case DayOfWeek.Wednesday:
                    runDay = RunAtDayFlags.Wednesday;
                    break;
                case DayOfWeek.Thursday:
                    runDay = RunAtDayFlags.Thursday;
                    break;
                case DayOfWeek.Friday:
                    runDay = RunAtDayFlags.Friday;
                    break;
                case DayOfWeek.Saturday:
                    runDay = RunAtDayFlags.Saturday;
                    break;
                case DayOfWeek.Sunday:
                    runDay = RunAtDayFlags.Sunday;
                    break;
                default:
                    runDay = RunAtDayFlags.None;
                    break;
            }
            return runDay;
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
            bool retVal = false;
            try
            {
                _dataRow = dataRow;
                if (_dataRow != null)
                {
                    _scheduledTaskTriggerGUID = (Guid)dataRow["ScheduledTaskTriggerGUID"];
                    _scheduledTask_GUID = (Guid)dataRow["ScheduledTask_GUID"];
                    // StartDate, RunAtDay and StartTime must not be DBNull, or the cast throws.
                    // Only EndTime and EveryMinuteRepeat may be empty.
                    _startDate = (DateTime)dataRow["StartDate"];
                    _runAtDay = (RunAtDayFlags)dataRow["RunAtDay"];
                    _startTime = (short)dataRow["StartTime"];
                    _endTime = (dataRow["EndTime"] == System.DBNull.Value ? null : (short?)dataRow["EndTime"]);
                    _everyMinuteRepeat = (dataRow["EveryMinuteRepeat"] == System.DBNull.Value ? null : (byte?)dataRow["EveryMinuteRepeat"]);

                    retVal = true;
                }
                else
                {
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
                    // Writes the fields back on every read of DataRow. The trigger's own GUID
                    // column is not rewritten.
                    _dataRow["ScheduledTask_GUID"] = _scheduledTask_GUID;
                    _dataRow["StartDate"] = _startDate;
                    _dataRow["RunAtDay"] = _runAtDay;
                    _dataRow["StartTime"] = _startTime;
                    _dataRow["EndTime"] = (_endTime != null ? _endTime : System.DBNull.Value);
                    _dataRow["EveryMinuteRepeat"] = (_everyMinuteRepeat != null ? _everyMinuteRepeat : System.DBNull.Value);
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
                _dataRow.Delete();
            }
        }

        #endregion Private Methods

        #region Static Methods

        /// <summary>
        /// Creates the new data row.
        /// </summary>
        /// <param name="dataTable">The data table.</param>
        /// <returns></returns>
        public static DataRow CreateNewDataRow(DataTable dataTable)
        {
            DataRow retVal = null;
            try
            {
                retVal = dataTable.NewRow();
                retVal["ScheduledTaskTriggerGUID"] = Guid.NewGuid();
                retVal["ScheduledTask_GUID"] = Guid.Empty;
                // A new trigger starts with MinValue and no days, so IsScheduled returns false
                // until both the start date and the days are set.
                retVal["StartDate"] = DateTime.MinValue;
                retVal["RunAtDay"] = RunAtDayFlags.None;
                // The boxed int 0 is stored in a column that SetDataRow reads with a short cast.
                // This works only if the column's type converts the value to short when it is
                // assigned.
                retVal["StartTime"] = 0;
                retVal["EndTime"] = System.DBNull.Value;
                retVal["EveryMinuteRepeat"] = System.DBNull.Value;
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
    }
}
