/*
 * Holds one trigger row's schedule: a start date, a set of weekday flags, a start time and
 * optional end time packed as hhmm shorts, and an optional repeat interval in minutes. SetDataRow
 * loads the row and also derives StartTime2 and EndTime2 as TimeSpans. ScheduledTask uses those
 * TimeSpans for its run window, and uses StartTime and EndTime2 to find the next run. Reading
 * DataRow, DataTable or DataSet writes the fields back through GetDataRow. A trigger counts as
 * scheduled only when it has a start date and at least one weekday flag.
 */
using System;
using System.Data;
using System.Diagnostics;
using Rallavik.Service.Scheduling;

namespace Rallavik.Backup
{
    public class ScheduledTaskTrigger
    {
        private DataRow _dataRow;
        private short? _endTime;
        private TimeSpan _endTime2;
        private byte? _everyMinuteRepeat;
        private DayOfWeekFlags _runAtDay;
        private ScheduledTask _scheduledTask;
        private Guid _scheduledTaskGuid;
        private Guid _scheduledTaskTriggerGuid;
        private DateTime _startDate;
        private short _startTime;
        private TimeSpan _startTime2;

        public ScheduledTaskTrigger()
        {
        }

        public ScheduledTaskTrigger(DataRow dataRow)
        {
            SetDataRow(dataRow);
        }

        /// <summary>
        /// Filled from StartTime only in SetDataRow, so setting StartTime later leaves this value
        /// unchanged.
        /// </summary>
        public TimeSpan StartTime2
        {
            get { return _startTime2; }
            set { _startTime2 = value; }
        }

        /// <summary>
        /// Filled from EndTime only in SetDataRow, so setting EndTime later leaves this value
        /// unchanged.
        /// </summary>
        public TimeSpan EndTime2
        {
            get { return _endTime2; }
            set { _endTime2 = value; }
        }

        public Guid ScheduledTaskTriggerGuid
        {
            get { return _scheduledTaskTriggerGuid; }
            set { _scheduledTaskTriggerGuid = value; }
        }

        public Guid ScheduledTaskGuid
        {
            get { return _scheduledTaskGuid; }
            set { _scheduledTaskGuid = value; }
        }

        public DateTime StartDate
        {
            get { return _startDate; }
            set { _startDate = value; }
        }

        /// <summary>
        /// For example, StartTime 1430 adds 14 hours and 30 minutes to midnight of StartDate. An
        /// unset StartDate returns DateTime.MinValue, not the sentinel that ScheduledTask uses.
        /// </summary>
        public DateTime StartDateTime
        {
            get
            {
                if (_startDate != DateTime.MinValue)
                {
                    DateTime dateTime = _startDate.Date;
                    var hours = (short)(_startTime / 100);
                    var minutes = (short)(_startTime - (hours * 100));
                    dateTime = dateTime.AddHours(hours);
                    dateTime = dateTime.AddMinutes(minutes);
                    return dateTime;
                }
                else
                {
                    return DateTime.MinValue;
                }
            }
        }

        public DayOfWeekFlags RunAtDay
        {
            get { return _runAtDay; }
            set { _runAtDay = value; }
        }

        public short StartTime
        {
            get { return _startTime; }
            set { _startTime = value; }
        }

        /// <summary>
        /// Splits the packed hhmm value into two-digit parts; for example, 905 becomes "09:05".
        /// </summary>
        public string StartTimeString
        {
            get
            {
                var hour = (short)(_startTime / 100);
                var minutes = (short)(_startTime - (hour * 100));
                return string.Format("{0:00}:{1:00}", hour, minutes);
            }
        }

        public short? EndTime
        {
            get { return _endTime; }
            set { _endTime = value; }
        }

        /// <summary>
        /// Uses the same hhmm split as StartTimeString, and returns an empty string when there is
        /// no end time.
        /// </summary>
        public string EndTimeString
        {
            get
            {
                if (_endTime != null)
                {
                    var hour = (short)(_endTime / 100);
                    var minutes = (short)(_endTime - (hour * 100));
                    return string.Format("{0:00}:{1:00}", hour, minutes);
                }
                else
                {
                    return "";
                }
            }
        }

        public byte? EveryMinuteRepeat
        {
            get { return _everyMinuteRepeat; }
            set { _everyMinuteRepeat = value; }
        }

        public DataRow DataRow
        {
            get { return GetDataRow(); }
        }

        public DataTable DataTable
        {
            get
            {
                DataTable dataTable = null;
                DataRow dataRow = DataRow;
                if (dataRow != null)
                {
                    dataTable = dataRow.Table;
                }
                return dataTable;
            }
        }

        public DataSet DataSet
        {
            get
            {
                DataSet dataSet = null;
                DataTable dataTable = DataTable;
                if (dataTable != null)
                {
                    dataSet = dataTable.DataSet;
                }
                return dataSet;
            }
        }

        public ScheduledTask Task
        {
            get { return _scheduledTask; }
            // Copies the task's GUID, so the ScheduledTask_GUID column written by GetDataRow
            // follows the assigned task.
            set
            {
                _scheduledTask = value;
                _scheduledTaskGuid = _scheduledTask.ScheduledTaskGUID;
            }
        }

        /// <summary>
        /// Returns the schedule to an unscheduled state. StartTime2, EndTime2, the task link and
        /// the backing row are left as they were.
        /// </summary>
        public void Clear()
        {
            _scheduledTaskTriggerGuid = Guid.Empty;
            _scheduledTaskGuid = Guid.Empty;
            _startDate = DateTime.MinValue;
            _runAtDay = 0;
            _startTime = 0;
            _endTime = null;
            _everyMinuteRepeat = null;
        }

        /// <summary>
        /// Needs both parts; the defaults from CreateNewDataRow fail both checks.
        /// </summary>
        public bool IsScheduled()
        {
            return _startDate != DateTime.MinValue && _runAtDay != 0;
        }

        /// <summary>
        /// For example, RunAtDay Monday | Friday tested with Friday gives a nonzero AND, so the
        /// result is true. A DayOfWeek value outside the seven named days maps to 0 and returns
        /// false.
        /// </summary>
        public bool RunsAtDayOfWeek(DayOfWeek dayOfWeek)
        {
            var runsAtDayOfWeek = false;
            DayOfWeekFlags runAtDayFromDayOfWeek = GetRunAtDayFlagsFromDayOfWeek(dayOfWeek);
            if (runAtDayFromDayOfWeek != 0)
            {
                runsAtDayOfWeek = (runAtDayFromDayOfWeek & _runAtDay) != 0;
            }
            return runsAtDayOfWeek;
        }

        /// <summary>
        /// Maps each named day to its flag; an undefined DayOfWeek value leaves 0.
        /// </summary>
        public static DayOfWeekFlags GetRunAtDayFlagsFromDayOfWeek(DayOfWeek dayOfWeek)
        {
            DayOfWeekFlags dayOfWeekFlag = 0;
            switch (dayOfWeek)
            {
                case DayOfWeek.Monday:
                    dayOfWeekFlag = DayOfWeekFlags.Monday;
                    break;
                case DayOfWeek.Tuesday:
                    dayOfWeekFlag = DayOfWeekFlags.Tuesday;
                    break;
                case DayOfWeek.Wednesday:
                    dayOfWeekFlag = DayOfWeekFlags.Wednesday;
                    break;
                case DayOfWeek.Thursday:
                    dayOfWeekFlag = DayOfWeekFlags.Thursday;
                    break;
                case DayOfWeek.Friday:
                    dayOfWeekFlag = DayOfWeekFlags.Friday;
                    break;
                case DayOfWeek.Saturday:
                    dayOfWeekFlag = DayOfWeekFlags.Saturday;
                    break;
                case DayOfWeek.Sunday:
                    dayOfWeekFlag = DayOfWeekFlags.Sunday;
                    break;
            }
            return dayOfWeekFlag;
        }

        /// <summary>
        /// Copies the row into fields and derives the TimeSpans with /100 and %100; for example,
        /// StartTime 1430 gives 14:30:00. A null row clears the fields, and errors are traced and
        /// rethrown.
        /// </summary>
        private void SetDataRow(DataRow dataRow)
        {
            try
            {
                _dataRow = dataRow;
                if (_dataRow != null)
                {
                    _scheduledTaskTriggerGuid = (Guid)dataRow["ScheduledTaskTriggerGUID"];
                    _scheduledTaskGuid = (Guid)dataRow["ScheduledTask_GUID"];
                    _startDate = (DateTime)dataRow["StartDate"];
                    _runAtDay = (DayOfWeekFlags)dataRow["RunAtDay"];
                    _startTime = (short)dataRow["StartTime"];
                    _endTime = dataRow["EndTime"] == DBNull.Value ? null : (short?)dataRow["EndTime"];
                    _startTime2 = new TimeSpan(_startTime / 100, _startTime % 100, 0);
                    _endTime2 = new TimeSpan(_endTime.Value / 100, _endTime.Value % 100, 0);
                    _everyMinuteRepeat = dataRow["EveryMinuteRepeat"] == DBNull.Value
                                             ? null
                                             : (byte?)dataRow["EveryMinuteRepeat"];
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
        /// Writes the schedule fields back, with nulls stored as DBNull. The trigger's own GUID is
        /// not rewritten.
        /// </summary>
        private DataRow GetDataRow()
        {
            try
            {
                if (_dataRow != null)
                {
                    _dataRow["ScheduledTask_GUID"] = _scheduledTaskGuid;
                    _dataRow["StartDate"] = _startDate;
                    _dataRow["RunAtDay"] = _runAtDay;
                    _dataRow["StartTime"] = _startTime;
                    _dataRow["EndTime"] = _endTime != null ? _endTime : DBNull.Value;
                    _dataRow["EveryMinuteRepeat"] = _everyMinuteRepeat != null ? _everyMinuteRepeat : DBNull.Value;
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
        /// Marks only this trigger's row deleted; the fields in memory are untouched.
        /// </summary>
        public void Delete()
        {
            if (_dataRow != null)
            {
                _dataRow.Delete();
            }
        }

        /// <summary>
        /// The defaults leave the trigger unscheduled (StartDate MinValue, no day flags) and
        /// unlinked (an empty task GUID) until the caller sets them.
        /// </summary>
        public static DataRow CreateNewDataRow(DataTable dataTable)
        {
            DataRow dataRow;
            try
            {
                dataRow = dataTable.NewRow();
                dataRow["ScheduledTaskTriggerGUID"] = Guid.NewGuid();
                dataRow["ScheduledTask_GUID"] = Guid.Empty;
                dataRow["StartDate"] = DateTime.MinValue;
                dataRow["RunAtDay"] = (DayOfWeekFlags)0;
                dataRow["StartTime"] = 0;
                dataRow["EndTime"] = DBNull.Value;
                dataRow["EveryMinuteRepeat"] = DBNull.Value;
                dataTable.Rows.Add(dataRow);
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw;
            }
            return dataRow;
        }
    }
}
