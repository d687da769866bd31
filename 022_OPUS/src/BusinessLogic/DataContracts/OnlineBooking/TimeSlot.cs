// An online booking data contract (IOnlineBooking, OnlineBookingController).
namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class TimeSlot
    {
        public TimeSlot()
        {
        }

        /// <summary>
        /// Sets only Start and End. ResourceId stays 0 until it is assigned, and nothing here
        /// checks that End is after Start.
        /// </summary>
        public TimeSlot(DateTime start, DateTime end)
        {
            this.Start = start;
            this.End = end;
        }

        [DataMember]
        public DateTime Start { get; set; }

        [DataMember]
        public DateTime End { get; set; }

        /// <summary>
        /// This is an int, so a slot whose resource was never set reports 0 rather than none.
        /// </summary>
        [DataMember]
        public int ResourceId { get; set; }
    }
}
