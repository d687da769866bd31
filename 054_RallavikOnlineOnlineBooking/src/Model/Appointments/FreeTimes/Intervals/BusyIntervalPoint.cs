using System;
using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;

namespace Rallavik.Online.OnlineBooking.Model.Appointments.FreeTimes.Intervals
{
    /// <summary>
    /// The start or the end of a booking on the time line swept by AppointmentBookDay. Points sort by
    /// time; at one instant ends come before starts, so a booking ending when another starts is
    /// removed before the new one is counted; points of different bookings never compare equal.
    /// </summary>
    public sealed class BusyIntervalPoint : IComparable<BusyIntervalPoint>
    {
        public BusyIntervalPoint(DateTime point, BookingItem booking)
        {
            Point = point;
            Booking = booking;
        }

        public DateTime Point { get; }

        public BookingItem Booking { get; }

        public bool IsStartPoint => Point == Booking.StartDate;

        public bool IsEndPoint => !IsStartPoint;

        public int CompareTo(BusyIntervalPoint other)
        {
            if (other == null) return 1;
            var compared = Point.CompareTo(other.Point);
            if (compared == 0)
            {
                compared = IsStartPoint.CompareTo(other.IsStartPoint);
            }
            if (compared == 0)
            {
                compared = Booking.CompareTo(other.Booking);
            }
            return compared;
        }

        public override string ToString() => (IsStartPoint ? "Start " : "End ") + Point.ToString("s") + " " + Booking;
    }
}
