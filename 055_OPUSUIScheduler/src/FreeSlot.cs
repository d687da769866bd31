/*
 * Describes an open span in the schedule as a TimeSlot with an optional zero-based day index, and
 * orders free slots by their start and end dates. Only the DateTime constructor sets Date.
 * CompareTo builds a digit key from both dates and compares the keys as strings.
 */
using System;
using System.Drawing;


namespace OPUS.UI.Scheduler
{
    public class FreeSlot : TimeSlot, IComparable
    {

        #region privates
        private int _dayIndex;
        #endregion


        public FreeSlot()
        {
        }

        public FreeSlot(int startHour, int startMinute, int duration, Color colour)
            : base(startHour, startMinute, duration, colour)
        {
        }

        public FreeSlot(DateTime start, DateTime end, Color colour)
            : base(start, end, colour)
        {
        }

        /// <summary>
        /// The base constructor sets only the minute offsets, so Date stays the default DateTime
        /// while the day is carried by DayIndex.
        /// </summary>
        public FreeSlot(int dayIndex, int startHour, int startMinute, int duration, Color colour)
            : base(startHour, startMinute, duration, colour)
        {
            _dayIndex = dayIndex;
        }

        // UIScheduler's free-time and recall-desire conversions make their slots without a colour (the empty colour,
        // as UIScheduler.CloneAndConvert gives its free slots).
        public FreeSlot(int startHour, int startMinute, int duration)
            : this(startHour, startMinute, duration, new Color())
        {
        }

        public FreeSlot(int dayIndex, int startHour, int startMinute, int duration)
            : this(dayIndex, startHour, startMinute, duration, new Color())
        {
        }

        /// <summary>
        /// zero based day index
        /// </summary>
        public int DayIndex
        {
            get { return _dayIndex; }
            set { _dayIndex = value; }
        }

        /// <summary>
        /// Because the class lists IComparable again, calls through IComparable reach this method,
        /// while calls through a TimeSlot reference reach TimeSlot.CompareTo.
        /// </summary>
        public new int CompareTo(object obj)
        {
            if (!(obj is TimeSlot)) throw new ArgumentException("object is not a TimeSlot");
            TimeSlot timeSlot = (TimeSlot)obj;

            // The key is the year, two-digit month, day, hour and minute of Date, then the same of
            // EndDate, then the hash code; a start at 9:05 gives "0905" for hour and minute, so
            // the equal-width fields sort by time and the hash only separates equal spans.
            string thisValue = string.Format("{0}{1}", this.Date.Year.ToString() + this.Date.Month.ToString("0#") + this.Date.Day.ToString("0#") + this.Date.Hour.ToString("0#") + this.Date.Minute.ToString("0#") + this.EndDate.Year.ToString() + this.EndDate.Month.ToString("0#") + this.EndDate.Day.ToString("0#") + this.EndDate.Hour.ToString("0#") + this.EndDate.Minute.ToString("0#"), this.GetHashCode().ToString("0##"));
            string thatValue = string.Format("{0}{1}", timeSlot.Date.Year.ToString() + timeSlot.Date.Month.ToString("0#") + timeSlot.Date.Day.ToString("0#") + timeSlot.Date.Hour.ToString("0#") + timeSlot.Date.Minute.ToString("0#") + timeSlot.EndDate.Year.ToString() + timeSlot.EndDate.Month.ToString("0#") + timeSlot.EndDate.Day.ToString("0#") + timeSlot.EndDate.Hour.ToString("0#") + timeSlot.EndDate.Minute.ToString("0#"), timeSlot.GetHashCode().ToString("0##"));


            return thisValue.CompareTo(thatValue);

        }
    }
}
