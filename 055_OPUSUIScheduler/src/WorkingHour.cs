/*
 * Models an employee's working period on a resource as a time slot with status, lock and recall
 * flags, employee details and a week number counted from a fixed reference day. The inherited ID
 * doubles as WorkPeriodID, and CompareTo orders working hours by start minute alone.
 */
using System;
using System.Drawing;

namespace OPUS.UI.Scheduler
{
    public class WorkingHour : TimeSlot, ICloneable
    {

        #region privates
        bool _acceptRecall=false;
        bool _locked;
        OPUS.Main.eWorkingHourStatus _status = OPUS.Main.eWorkingHourStatus.Normal;
        #endregion

        public WorkingHour(Resource resource, int workPeriodID, int employeeID, DateTime created, bool acceptRecall,
           bool locked, int generatedID, int deletedID, OPUS.Main.eWorkingHourStatus status,
            int day, DateTime date, int duration, Color colour, Color ownerColor, string employeeNo, string employeeDisplayedName) : base (date.Hour, date.Minute, duration, colour)
        {
            this.Resource = resource;
            this.WorkPeriodID = workPeriodID;
            this.RespEmployeeID = employeeID;
            this.Created = created;
            // Stores the full date in the field directly; the base constructor has already set the
            // offsets from the same hour and minute.
            this._date = date;
            this._acceptRecall = acceptRecall;
            this._locked = locked;
            this._status = status;
            // Sets this class's DeletedID, a property separate from the inherited Deleted_ID.
            this.DeletedID = deletedID;
            this.GeneratedID = generatedID;
            TimeSpan diff = (date).Subtract(new DateTime(1990, 1, 1));
            // The cast applies to TotalDays before the division, so whole days are divided by 7:
            // 13 days after the reference day give week 1, and 14 give week 2.
            this.OpusWeek = (int)diff.TotalDays / 7;

            this.Day = day;

            this.OwnerColor = ownerColor;

            this.EmployeeNo = employeeNo;
            this.EmployeeDisplayedName = employeeDisplayedName;         
        }

        protected WorkingHour()
        {}

        public void ChangeTime(int startHour, int startMinute, int duration)
        {
            // RowStart must be set first because its setter moves the time of Date but leaves
            // RowEnd alone; setting RowEnd afterwards makes Duration equal the given duration.
            this.RowStart = startHour * 60 + startMinute;
            this.RowEnd = this.RowStart + duration;
        }

        public OPUS.Main.eWorkingHourStatus Status
        {
            get
            {
                return _status;
            }
            set { _status = value; }
        }

        public int GeneratedID { get; set; }

        public int DeletedID { get; set ; }
        

        public int OpusWeek { get; set; }

        public int Day { get; set; }

        public long WorkPeriodID
        {
            get { return ID; }
            set { ID = value; }
        }

        public DateTime Created { get; set; }

        /// <summary>
        /// True when it is ok to put booking times after leave hours.
        /// </summary>
        public bool AcceptRecall
        {
            get { return _acceptRecall; }
            set
            {
                _acceptRecall = value;
            }
        }

        /// <summary>
        /// Sets the workinghours to freezed
        /// </summary>
        public bool Locked
        {
            get { return _locked; }
            set { _locked = value; }
        }

        public string EmployeeNo { get; set; }

        public string EmployeeDisplayedName { get; set; }

        public new object Clone()
        {
            return this.MemberwiseClone();
        }

        public override int CompareTo(object obj)
        {
            if (!(obj is TimeSlot)) throw new ArgumentException("object is not a TimeSlot");
            TimeSlot timeSlot = (TimeSlot)obj;
            // RowEnd minus Duration equals RowStart, so the key is the start offset padded to four
            // digits plus the hash code; equal starts are ordered only by hash.
            string thisValue = string.Format("{0}{1}", ((this.RowEnd - this.Duration)).ToString("0###"), this.GetHashCode().ToString("0##"));
            string thatValue = string.Format("{0}{1}", ((timeSlot.RowEnd - timeSlot.Duration)).ToString("0###"), timeSlot.GetHashCode().ToString("0##"));

            return thisValue.CompareTo(thatValue);
        }
    } // class WorkingHour : TimeSlot
}
