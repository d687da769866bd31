using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Utils.Date;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Represents an intervall for a temporary reservation within Rallavik.
    /// 
    /// Reservations have a time reference when they expire.
    /// </summary>
    [DataContract]
    public class Reservation : IEntity<int>, IComparable<Reservation>
    {
        /// <summary>
        /// Reservation id for the booking within Rallavik Dental.
        /// </summary>
        [Required]
        [DataMember(Order = 1)]
        public int Id { get; set; }

        /// <summary>
        /// Unique database identification.
        /// </summary>
        [Required]
        [DataMember(Order = 2)]
        public Guid RallavikDatabaseId { get; set; }

        /// <summary>
        /// Clinic Id.
        /// </summary>
        [Required]
        [DataMember(Order = 3)]
        public int ClinicId { get; set; }

        /// <summary>
        /// Clinician Id.
        /// </summary>
        [Required]
        [DataMember(Order = 4)]
        public int ClinicianId { get; set; }

        /// <summary>
        /// Treatment Id.
        /// </summary>
        [Required]
        [DataMember(Order = 5)]
        public int TreatmentId { get; set; }

        /// <summary>
        /// Start DateTime for the reservation.
        /// </summary>
        [Required]
        [DataMember(Order = 6)]
        public DateTime Start { get; set; }

        /// <summary>
        /// End DateTime for the reservation.
        /// </summary>
        [Required]
        [DataMember(Order = 7)]
        public DateTime End { get; set; }

        /// <summary>
        /// DateTime representation when the reservation expires.
        /// </summary>
        [Required]
        [DataMember(Order = 8)]
        public DateTime Expire { get; set; }

        /// <summary>
        /// Marks which resource in journal that the reservation is for.
        /// 
        /// NOTE: This field is never null from central in the current model. Although this might cause problems with backwards-compatibility when running a new version of Online Booking against a localhost on an old version of the apis (dentalweb 16).
        /// </summary>
        [DataMember(Order = 9)]
        public int? ResourceId { get; set; }

        /// <summary>
        /// Cache for Range. It is filled on first read and never reset, so changing Start or End
        /// afterwards leaves Range stale.
        /// </summary>
        public DateRange? _range = null;

        public DateRange Range
        {
            get
            {
                if (!_range.HasValue)
                {
                    var start = Start;
                    var end = End;
                    // Local copies are needed because the DateRange constructor takes ref
                    // arguments and properties cannot be passed by ref.
                    _range = new DateRange(ref start, ref end);
                    return _range.Value;
                }
                else
                    return _range.Value;
            }
        }

        /// <summary>
        /// Groups reservations by database, clinic, clinician and calendar day; used as a
        /// dictionary key, so Equals and GetHashCode must stay consistent.
        /// </summary>
        public struct ReservationDailyLookupKey : IEquatable<ReservationDailyLookupKey>
        {
            private Guid _rallavikDatabaseId;
            private int _clinicId;
            private int _clinicianId;
            /// <summary>
            /// Expected to be a date with no time part; two keys for the same day differ if either
            /// carries a time.
            /// </summary>
            private DateTime _date;

            public ReservationDailyLookupKey(Guid RallavikDatabaseId, int ClinicId, int ClinicianId, DateTime Date)
            {
                _rallavikDatabaseId = RallavikDatabaseId;
                _clinicId = ClinicId;
                _clinicianId = ClinicianId;
                _date = Date;
            }

            public Guid RallavikDatabaseId { readonly get => _rallavikDatabaseId; set => _rallavikDatabaseId = value; }

            public int ClinicId { readonly get => _clinicId; set => _clinicId = value; }

            public int ClinicianId { readonly get => _clinicianId; set => _clinicianId = value; }

            public DateTime Date { readonly get => _date; set => _date = value; }

            public static implicit operator (Guid RallavikDatabaseId, int ClinicId, int ClinicianId, DateTime Date)(ReservationDailyLookupKey value)
                => (value.RallavikDatabaseId, value.ClinicId, value.ClinicianId, value.Date);

            public static implicit operator ReservationDailyLookupKey((Guid RallavikDatabaseId, int ClinicId, int ClinicianId, DateTime Date) value)
                => new ReservationDailyLookupKey(value.RallavikDatabaseId, value.ClinicId, value.ClinicianId, value.Date);

            public override readonly string ToString()
            {
                StringBuilder builder = new StringBuilder();
                builder.Append("ReservationDailyLookupKey");
                builder.Append(" { ");
                if (PrintMembers(builder))
                {
                    builder.Append(' ');
                }

                builder.Append('}');
                return builder.ToString();
            }

            private readonly bool PrintMembers(StringBuilder builder)
            {
                builder.Append("RallavikDatabaseId = ");
                builder.Append(RallavikDatabaseId.ToString());
                builder.Append(", ClinicId = ");
                builder.Append(ClinicId.ToString());
                builder.Append(", ClinicianId = ");
                builder.Append(ClinicianId.ToString());
                builder.Append(", Date = ");
                builder.Append(Date.ToString());
                return true;
            }

            public static bool operator !=(ReservationDailyLookupKey left, ReservationDailyLookupKey right) => !(left == right);

            public static bool operator ==(ReservationDailyLookupKey left, ReservationDailyLookupKey right) => left.Equals(right);

            public override readonly int GetHashCode()
            {
                // Combines the four fields with the same multiplier step; any field added to
                // Equals must also be added here.
                return ((EqualityComparer<Guid>.Default.GetHashCode(_rallavikDatabaseId) * -1521134295 + EqualityComparer<int>.Default.GetHashCode(_clinicId)) * -1521134295 + EqualityComparer<int>.Default.GetHashCode(_clinicianId)) * -1521134295 + EqualityComparer<DateTime>.Default.GetHashCode(_date);
            }

            public override readonly bool Equals(object obj) => obj is ReservationDailyLookupKey && Equals((ReservationDailyLookupKey)obj);

            public readonly bool Equals(ReservationDailyLookupKey other) => EqualityComparer<Guid>.Default.Equals(_rallavikDatabaseId, other._rallavikDatabaseId) && EqualityComparer<int>.Default.Equals(_clinicId, other._clinicId) && EqualityComparer<int>.Default.Equals(_clinicianId, other._clinicianId) && EqualityComparer<DateTime>.Default.Equals(_date, other._date);

            public readonly void Deconstruct(out Guid RallavikDatabaseId, out int ClinicId, out int ClinicianId, out DateTime Date)
            {
                RallavikDatabaseId = this.RallavikDatabaseId;
                ClinicId = this.ClinicId;
                ClinicianId = this.ClinicianId;
                Date = this.Date;
            }
        }

        public ReservationDailyLookupKey ToDailyReservationLookupKey()
        {
            // Start.Date strips the time, so all reservations starting the same day share a key; a
            // reservation ending the next day is only keyed by its start day.
            return new ReservationDailyLookupKey(RallavikDatabaseId, ClinicId, ClinicianId, Start.Date);
        }

        /// <summary>
        /// Create a Reservation from a TimeSlot.
        /// </summary>
        /// <param name="timeslot"></param>
        public static Reservation FromTimeslot(TimeSlot timeslot)
        {
            // Id and Expire are not set and stay at their defaults of 0 and DateTime.MinValue.
            return new Reservation()
            {
                RallavikDatabaseId = timeslot.RallavikDatabaseID,
                ClinicId = timeslot.ClinicID,
                ClinicianId = timeslot.ClinicianID,
                TreatmentId = timeslot.TreatmentID,
                Start = timeslot.Start,
                End = timeslot.End,
                ResourceId = timeslot.ResourceId
            };
        }

        public IEnumerable<DateTime> ToIntervalPoints()
        {
            yield return Start;
            yield return End;
        }

        /// <summary>
        /// Orders by range first, then by identity fields, then Id, so distinct reservations
        /// sharing a range still sort deterministically. A null ResourceId sorts before any value.
        /// </summary>
        public int CompareTo(Reservation other)
        {
            // Throws NullReferenceException when other is null.
            var comp = Range.CompareTo(other.Range);
            if (comp != 0) return comp;

            comp = Comparer<Guid>.Default.Compare(RallavikDatabaseId, other.RallavikDatabaseId);
            if (comp != 0) return comp;

            comp = Comparer<int>.Default.Compare(ClinicId, other.ClinicId);
            if (comp != 0) return comp;

            comp = Comparer<int>.Default.Compare(ClinicianId, other.ClinicianId);
            if (comp != 0) return comp;

            comp = Nullable.Compare(ResourceId, other.ResourceId);
            if (comp != 0) return comp;

            comp = Comparer<int>.Default.Compare(TreatmentId, other.TreatmentId);
            if (comp != 0) return comp;

            comp = Id.CompareTo(other.Id);
            return comp;
        }

        /// <summary>
        /// Matches the timeslot against the reserved fields, without needing the same TreatmentId.
        /// </summary>
        /// <param name="timeslot">The timeslot to validate.</param>
        /// <returns>Whether or not the timeslot is reserved.</returns>
        public bool CompareToTimeSlot(TimeSlot timeslot)
        {
            // Containment check: the reservation must lie fully inside the slot. Example: slot
            // 10:00 to 11:00 matches 10:00 to 10:30 but not 09:30 to 10:30. Equal ResourceId is
            // required, where null only matches null. TreatmentId is not compared.
            return ClinicId == timeslot.ClinicID && ClinicianId == timeslot.ClinicianID && RallavikDatabaseId == timeslot.RallavikDatabaseID //it has to be in same database, clinicId and clinicianId to match if the timeslot is actually reserved. 
                    //Start and End have to lie within the timeslot, without the reservation starting at the timeslot end or ending at the timeslot start.
                    && Start >= timeslot.Start && Start <= timeslot.End && End <= timeslot.End && End >= timeslot.Start && Start != timeslot.End && End != timeslot.Start
                    && ResourceId == timeslot.ResourceId;
        }

        public bool OverlapsWithTimeSlot(TimeSlot timeslot)
        {
            // Tests whether either endpoint falls inside the slot or the reservation covers it; no clinic, clinician,
            // database or resource fields are compared. Endpoint inclusivity depends on IsBetween.
            return (Start.IsBetween(timeslot.Start, timeslot.End) || End.IsBetween(timeslot.Start, timeslot.End)
                || (Start < timeslot.Start && End > timeslot.End));

        }
    }
}
