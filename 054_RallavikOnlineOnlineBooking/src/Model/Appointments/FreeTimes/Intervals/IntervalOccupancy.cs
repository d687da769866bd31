using Rallavik.Online.Infrastructure.Utils.Date;

namespace Rallavik.Online.OnlineBooking.Model.Appointments.FreeTimes.Intervals
{
    /// <summary>
    /// How many bookings of the employee and of one resource are active over a time range.
    /// </summary>
    public sealed class IntervalOccupancy
    {
        public IntervalOccupancy(DateRange range, int numberOfEmployeeBookings, int numberOfResourceBookings)
        {
            Range = range;
            NumberOfEmployeeBookings = numberOfEmployeeBookings;
            NumberOfResourceBookings = numberOfResourceBookings;
        }

        public DateRange Range { get; }

        public int NumberOfEmployeeBookings { get; }

        public int NumberOfResourceBookings { get; }

        /// <summary>
        /// Another booking fits while both counts are below their limits.
        /// </summary>
        public bool IsAvailable(int maxConcurrentBookingsPerTimePeriod, int maxConcurrentBookingsPerResource) =>
            NumberOfEmployeeBookings < maxConcurrentBookingsPerTimePeriod && NumberOfResourceBookings < maxConcurrentBookingsPerResource;

        public override string ToString() => $"{Range}|{NumberOfEmployeeBookings}|{NumberOfResourceBookings}";
    }
}
