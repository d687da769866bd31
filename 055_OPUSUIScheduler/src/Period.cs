/*
 * Holds one part of a booking: a time slot with its ID, the booking it belongs to, a position, a
 * description and an ePride value.
 */
using System;
using System.Drawing;


namespace OPUS.UI.Scheduler
{
    public class Period : TimeSlot, ICloneable
    {
        public Period(int periodID, Booking parent, int startHour, int startMinute, int duration, ePosition position, string description, Color colour, ePride pride)
            : base(startHour, startMinute, duration, colour)
        {
            PeriodID = periodID;
            Description = description;
            Parent = parent;
            Position = position;
            Pride = pride;
        }
        public Period()
        { }

        public string Description { get; set; }

        public Booking Parent { get; set; }

        public int PeriodID { get; set; }

        public int EmployeeID { get; set; }

        public ePosition Position { get; set; }

        public ePride Pride { get; set; }

        /// <summary>
        /// MemberwiseClone copies field by field, so the copy shares Parent and the Periods
        /// collection with the original.
        /// </summary>
        public new object Clone()
        {
            return this.MemberwiseClone();
        }
    } // class Period : TimeSlot
}
