/*
 * A serializable row that links an original booking to the old and new booking ids of a change,
 * with its date, reason, type and who rescheduled it. Only members marked DataMember are
 * serialized, in their Order.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;


namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    [DataContract]
    public class BookingHistory : IEntity<int>, IEquatable<BookingHistory>
    {
        [DataMember(Order = 1)]
        public int Id { get; set; }

        [DataMember(Order = 2)]
        public int OriginalBookingId { get; set; }

        [DataMember(Order = 4)]
        public int? NewBookingId { get; set; }

        [DataMember(Order = 5)]
        public int OldBookingId { get; set; }

        [DataMember(Order = 6)]
        public DateTime Date { get; set; }

        [DataMember(Order = 7)]
        public int OnPatientsDemand { get; set; }

        [DataMember(Order = 8)]
        public string Reason { get; set; }

        [DataMember(Order = 9)]
        public int Type { get; set; }

        [DataMember(Order = 10)]
        public string RescheduledBy { get; set; }

        /// <summary>
        /// Equality rests on Id alone, so two instances with the same Id are equal even when every
        /// other field differs; a null argument gives false.
        /// </summary>
        public bool Equals(BookingHistory other)
        {
            return other != null && Id == other.Id;
        }
    }
}
