/*
 * Keeps a scheduled span as minute offsets from midnight of its start day, _rowStart and RowEnd,
 * beside a full DateTime in _date. Duration, the end times and EndDate are all derived from those
 * offsets, so start and end stay consistent only when changed through Date, RowStart and RowEnd as
 * described at each. Contains tests whether the offsets overlap, and CompareTo orders slots
 * through a string key of start, duration, ID and hash code. Subclasses add their own data and
 * replace Clone and CompareTo.
 */
using System;
using System.Drawing;
using log4net;

namespace OPUS.UI.Scheduler
{
    public class TimeSlot : ICloneable, IComparable
    {
        public enum ChangeRequester
        {
            NotSet=0,
            ArchiveList=1,
            Scheduler=2
        }

        bool _noStart;
        bool _noEnd;
        Color _colour = Color.WhiteSmoke;
        bool _allDayEvent = false;
        int _deletedID;
        int _rowStart;
        /// <summary>
        /// Protected internal so subclasses can set the full date without the Date setter
        /// recomputing the offsets.
        /// </summary>
        protected internal DateTime _date;
        bool _selected;
        bool _isInEditMode = false;

        public TimeSlot()
        {
            this.ChangeOrigin = ChangeRequester.NotSet;
        }

        /// <summary>
        /// Only the offsets are set: 9, 30 and 45 give _rowStart 570 and RowEnd 615, while _date
        /// stays the default DateTime.
        /// </summary>
        public TimeSlot(int startHour, int startMinute, int duration, Color colour)
            : this()
        {
            _rowStart = startHour * 60 + startMinute;
            this.RowEnd = _rowStart + duration;
            this.Colour = colour;
        }

        /// <summary>
        /// A start at 23:00 and an end at 01:00 the next day give _rowStart 1380 and RowEnd 1440 +
        /// 60 = 1500, a Duration of 120.
        /// </summary>
        public TimeSlot(DateTime start, DateTime end, Color colour)
            : this()
        {
            _rowStart = start.Hour * 60 + start.Minute;
            // The end counts whole days after the start date, so an end on a later day stays
            // after the start and gives a positive Duration.
            this.RowEnd = (int)(end.Date - start.Date).TotalDays * 1440 + end.Hour * 60 + end.Minute;
            this.Colour = colour;
            _date = start;
        }

        public byte TSOccurrences { get; set; }

        public Resource Resource { get; set; }
        public byte TSPos { get; set; }

        public bool NoStart
        {
            get { return _noStart; }
            set { _noStart = value; }
        }

        public bool NoEnd
        {
            get { return _noEnd; }
            set { _noEnd = value; }
        }

        public long ID { get; set; }

        public string GUID { get; set; }
 
        public DateTime Date
        {
            get { return _date; }
            set
            {
                _date = value;
                // Duration is read before _rowStart changes, so the length is kept: a 45-minute
                // slot moved to 14:10 gets _rowStart 850 and RowEnd 895.
                int duration = this.Duration;

                _rowStart = _date.Hour * 60 + _date.Minute;
                this.RowEnd = _rowStart + duration;
            }
        }


        /// <summary>
        /// The current week in the year
        /// </summary>
        public short Week
        {
            get
            {
                // Uses the current culture's calendar and week rule, but always counts weeks from
                // Monday.
                return (short) System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(_date, System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule, DayOfWeek.Monday);
                
            }
            
        }

        public DateTime EndDate
        {
            get { return _date.AddMinutes(this.Duration); }
        }

        public TSOccurrence TSObj { get; set; }

        public Time StartTime
        {
            get { return new Time(this.StartHour, this.StartMinute); }
        }
        public int StartHour
        {
            get { return (_rowStart - (_rowStart % 60)) / 60; }
        }

        public int StartMinute
        {
            get { return (_rowStart % 60); }
        }

        public Time EndTime
        {
            get { return new Time(this.EndHour, this.EndMinute); }
        }

        public int EndHour
        {
            // RowEnd can pass 1440 for a slot that ends the next day, so 1500 gives EndHour 25 and
            // EndMinute 0.
            get { return (this.RowEnd - (this.RowEnd % 60)) / 60; }
        }
        public int EndMinute
        {
            get { return (this.RowEnd % 60); }
        }

        public int Duration
        {
            get { return (this.RowEnd - this.RowStart); }
        }
        public bool AllDayEvent
        {
            get { return _allDayEvent; }
            set { _allDayEvent = value; }
        }

        public int Deleted_ID
        {
            get { return _deletedID; }
            set { _deletedID = value; }
        }
        public Color Colour
        {
            get { return _colour; }
            set { _colour = value; }
        }

        public eDrawingStyle Style { get; set; }

        public Color OwnerColor { get; set; }

        public Column Column { get; set; }

        internal int RowEnd { get; set; }

        internal int RowStart
        {
            get { return _rowStart; }
            set
            {
                // Moves _date back to midnight of its day, then forward by value minutes; RowEnd
                // is untouched, so the duration changes unless RowEnd is set afterwards. For _date
                // at 9:30, RowEnd 615 and value 600, _date becomes 10:00 and Duration drops from
                // 45 to 15.
                _date = _date.AddMinutes((_date.Hour * 60 + _date.Minute) * -1);
                _date = _date.AddMinutes(value);
                _rowStart = value;
            }
        }

        internal int Col { get; set; }

        public bool Selected
        {
            get { return _selected; }
            set { _selected = value; }
        }

        public bool IsInEditMode
        {
            get
            {
                return _isInEditMode;
            }
            set
            {
                _isInEditMode = value;
            }
        }

        public string Description { get; set; }
        public string ToolTipText { get; set; }
        public string Caption { get; set; }
        public bool CreatedInWorkScheduleMode { get; set; }

        public virtual string Text { get; set; }

        public int RespEmployeeID { get; set; }
        public int BusinessID { get; set; }

        // A slot's employee periods and the booking it was moved from, which frmBooking reads of every
        // slot in the grid (another version held them here); a Booking fills them, other slots have none.
        protected internal Periods _periods = new Periods();

        public Periods Periods
        {
            get { return _periods; }
        }

        public long? OriginalBookingID { get; set; }

        /// <summary>
        /// Returns true if any part of the timeslot overlaps another.
        /// </summary>
        public bool Contains(TimeSlot timeslot)
        {
            // Spans are half-open, so one ending at 600 and one starting at 600 do not overlap.
            // Only the minute offsets are compared, not Date.
            if (this._rowStart >= timeslot.RowEnd)
                return false;

            if (this.RowEnd <= timeslot.RowStart)
                return false;

            return true;
        }

        /// <summary>
        /// Used so that the scheduler and archivelist knows where the event was created
        /// </summary>
        public ChangeRequester ChangeOrigin { get; set; }

        /// <summary>
        /// This is a shallow copy: Resource, Column, TSObj and the Periods collection are shared
        /// with the original.
        /// </summary>
        public virtual object Clone()
        {
            return this.MemberwiseClone();
        }

        public virtual int CompareTo(object obj)
        {
            if (!(obj is TimeSlot)) throw new ArgumentException("object is not a TimeSlot");
            TimeSlot timeSlot = (TimeSlot)obj;

            // Each number is padded to at least four digits with the format 0###, so 570, 45 and
            // 12 give 057000450012 before the hash; slots sort by start, then duration, then ID,
            // with the hash separating equal ones.
            string thisValue = string.Format("{0}{1}{2}{3}", this.RowStart.ToString("0###"), this.Duration.ToString("0###"), this.ID.ToString("0###"), this.GetHashCode().ToString("0##"));
            string thatValue = string.Format("{0}{1}{2}{3}", timeSlot.RowStart.ToString("0###"), timeSlot.Duration.ToString("0###"), timeSlot.ID.ToString("0###"), timeSlot.GetHashCode().ToString("0##"));

            return thisValue.CompareTo(thatValue);
        }

    } // end of TimeSlot
}
