/*
 * Turns one day's preblocks and bookings into bookable time slots. GetAvailableTimeBatches first
 * merges each resource's preblocks and groups them into usable time batches per treatment set. It
 * then sorts the start and end points of all bookings.
 * DistributeBookingFrequencyPerIntervalToResources sweeps those points and appends an
 * IntervalOccupancy to every resource for each stretch where bookings overlap. Finally, each
 * usable time is walked against its resource's occupancies, so the sweep must run before that
 * walk. Free gaps get full capacity, and occupied stretches get the capacity left after the
 * bookings.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Utils.Date;
using Rallavik.Online.OnlineBooking.Model.Appointments.FreeTimes.Intervals;
using Rallavik.Online.OnlineBooking.Model.AvailableAppointmentsSync;

namespace Rallavik.Online.OnlineBooking.Model.AppointmentBookings
{
    using Treatment = Rallavik.Online.OnlineBooking.Model.AvailableAppointmentsSync.Treatment;

    public readonly struct GetAvailableTimesCriteria
    {
        public readonly Guid DatabaseId;
        public readonly DateTime StartDate;
        public readonly DateTime EndDate;
        public readonly int ClinicId;
        public readonly int ClinicianId;
        public readonly int[] TreatmentIds;

        public GetAvailableTimesCriteria(Guid databaseId, DateTime startDate, DateTime endDate, int clinicId, int clinicianId)
        {
            DatabaseId = databaseId;
            StartDate = startDate;
            EndDate = endDate;
            ClinicId = clinicId;
            ClinicianId = clinicianId;
            // The short constructor stores an empty array rather than null, so code reading
            // TreatmentIds can enumerate it without a null check.
            TreatmentIds = Array.Empty<int>();
        }

        public GetAvailableTimesCriteria(Guid databaseId, DateTime startDate, DateTime endDate, int clinicId,
            int clinicianId, int[] treatmentIds)
        {
            DatabaseId = databaseId;
            StartDate = startDate;
            EndDate = endDate;
            ClinicId = clinicId;
            ClinicianId = clinicianId;
            TreatmentIds = treatmentIds;
        }
    }

    /// <summary>
    /// Two days are equal when their calendar dates match, because the constructor drops the time
    /// of day. For example, days built from 09:00 and 17:00 on the same date compare equal, and the
    /// hash uses only Date so it agrees with Equals.
    /// </summary>
    public abstract class Day : IEquatable<Day>
    {
        protected Day(DateTime date)
        {
            Date = date.Date;
        }

        public DateTime Date { get; }

        public override bool Equals(object obj)
        {
            return Equals(obj as Day);
        }

        public bool Equals(Day other)
        {
            return other != null && this.Date == other.Date;
        }

        public override int GetHashCode()
        {
            return 884517729 + this.Date.GetHashCode();
        }
    }

    public class AppointmentBookDay : Day
    {
        /// <summary>
        /// Bookings that belong to no entry in Resources; AllBookings adds them, so they still
        /// count toward the employee's concurrent bookings in the sweep.
        /// </summary>
        public List<BookingItem> OtherBookings { get; } = new List<BookingItem>();
        public Dictionary<int, AppointmentBookResource> Resources { get; } = new Dictionary<int, AppointmentBookResource>();
        private readonly AppointmentBook _appointmentBook;

        public AppointmentBookDay(DateTime date, AppointmentBook appointmentBook) : base(date)
        {
            this._appointmentBook = appointmentBook;
        }

        /// <summary>
        /// Filled as a side effect of GetAvailableTimeBatches; stays null until that method has
        /// run.
        /// </summary>
        public IList<UsableTimeBatch> UsableTimeBatches { get; set; }

        public List<AvailableTimeslotBatch> GetAvailableTimeBatches()
        {
            var mergedPreblocks = MergeSimilarPreblocksAcrossResources();
            UsableTimeBatches = mergedPreblocks.GetScheduledTime();
            var sortedIntervalPoints = GetBusyIntervalPoints();

            // Must come before the loop below, which reads the IntervalOccupancies this call
            // appends to each resource.
            DistributeBookingFrequencyPerIntervalToResources(sortedIntervalPoints);

            var maxConcurrentBookingsPerTimePeriod = _appointmentBook.MaxConcurrentBookingsPerTimePeriod;
            var maxConcurrentBookingsPerResource = _appointmentBook.MaxConcurrentBookingsPerResource;

            var availableTimeBatches = new List<AvailableTimeslotBatch>();
            foreach (var usableTimeCollection in UsableTimeBatches)
            {
                var treatmentsCount = usableTimeCollection.TreatmentIds.Count;
                var treatments = new List<Treatment>(treatmentsCount);

                for (var treatmentIndex = 0; treatmentIndex < treatmentsCount; treatmentIndex++)
                {
                    // Every treatment in a batch gets the batch's AllowAllReschedule flag, since
                    // batches are built separately for each flag value.
                    treatments.Add(new Treatment(usableTimeCollection.TreatmentIds[treatmentIndex], usableTimeCollection.AllowAllReschedule));
                }

                if (!usableTimeCollection.UsableTimes.IsEmpty())
                {
                    var availableTimes = new List<AvailableTime>();
                    foreach (var usableTime in usableTimeCollection.UsableTimes)
                    {
                        Resources.TryGetValue(usableTime.ResourceId, out var resource);
                        // Cursor marking the earliest part of the usable range not yet handed out;
                        // each occupancy moves it forward.
                        var availableTimeSpanStart = usableTime.Range.From;

                        // The occupancies were appended by the sweep in time order, which the
                        // forward-only cursor depends on.
                        foreach (var occupancy in resource.IntervalOccupancies)
                        {
                            if (!usableTime.Range.IsOverlapping(occupancy.Range))
                            {
                                continue;
                            }

                            var usableTimeSpanIntersection = usableTime.Range.GetOverlap(occupancy.Range);
                            // Gap between the cursor and the next occupied stretch: no booking
                            // overlaps it, so it gets the full limits. For example, usable
                            // 09:00–12:00 with an occupancy 10:00–11:00 yields 09:00–10:00 here,
                            // then 10:00–11:00 below if still available, then 11:00–12:00 after
                            // the loop.
                            if (availableTimeSpanStart < usableTimeSpanIntersection.From)
                            {

                                var completelyAvailableTime =
                                 new AvailableTime(usableTime.ResourceId,
                                        new DateRange(ref availableTimeSpanStart, in usableTimeSpanIntersection.From),
                                        numberOfFreeEmployeeTimesLeft: maxConcurrentBookingsPerTimePeriod,
                                        maxConcurrentBookingsPerResource);

                                MergeOrAppendToTimelist(availableTimes, completelyAvailableTime);

                            }
                            // An occupied stretch is offered only if IsAvailable accepts its
                            // counts; the free counts are the limits minus the bookings active in
                            // that stretch.
                            if (occupancy.IsAvailable(maxConcurrentBookingsPerTimePeriod, maxConcurrentBookingsPerResource))
                            {
                                var completelyAvailableTime =
                                 new AvailableTime(usableTime.ResourceId, usableTimeSpanIntersection,
                                  numberOfFreeEmployeeTimesLeft: maxConcurrentBookingsPerTimePeriod - occupancy.NumberOfEmployeeBookings,
                                  numberOfFreeResourceTimesLeft: maxConcurrentBookingsPerResource - occupancy.NumberOfResourceBookings);

                                MergeOrAppendToTimelist(availableTimes, completelyAvailableTime);
                            }
                            // The cursor passes the occupied stretch even when it was not offered,
                            // so a fully booked stretch leaves a hole in the list.
                            availableTimeSpanStart = usableTimeSpanIntersection.To;
                        }

                        // Tail of the usable range after the last overlapping occupancy, or the
                        // whole range if nothing overlapped; it gets full capacity.
                        if (availableTimeSpanStart < usableTime.Range.To)
                        {
                            var usableTimeRange = usableTime.Range;
                            var completelyAvailableTime =
                                new AvailableTime(usableTime.ResourceId,
                                    new DateRange(ref availableTimeSpanStart, in usableTimeRange.To)
                                    , maxConcurrentBookingsPerTimePeriod, maxConcurrentBookingsPerResource);

                            MergeOrAppendToTimelist(availableTimes, completelyAvailableTime);
                        }
                    }

                    if (!availableTimes.IsEmpty())
                    {
                        // The batch spans from the first usable time's start to the last one's
                        // end, which relies on GetScheduledTime having sorted UsableTimes by
                        // start. Batches that end up with no available time are dropped.
                        var availableTimeslotBatch = new AvailableTimeslotBatch(usableTimeCollection.UsableTimes.First().Range.From,
                            usableTimeCollection.UsableTimes.Last().Range.To)
                        {
                            RallavikDatabaseID = _appointmentBook.DatabaseId,
                            ClinicianID = _appointmentBook.EmployeeId,
                            ClinicID = _appointmentBook.BusinessId,
                            Treatments = treatments,
                            AvailableTimes = availableTimes
                        };

                        availableTimeBatches.Add(availableTimeslotBatch);
                    }
                }
            }
            return availableTimeBatches;
        }

        /// <summary>
        /// Compares only with the last entry, so merging joins pieces in the order they are
        /// produced. If TryMergeRange on the last entry accepts the new piece, the piece is
        /// absorbed; otherwise it is appended.
        /// </summary>
        private static void MergeOrAppendToTimelist(List<AvailableTime> availableTimes,
            AvailableTime completelyAvailableTime)
        {
            if ((availableTimes.Count == 0 || availableTimes.Count > 0 &&
                 !availableTimes[availableTimes.Count - 1].TryMergeRange(completelyAvailableTime)))
            {
                availableTimes.Add(completelyAvailableTime);
            }
        }

        //Makes sure there is no overbooking, in other words: no more booking intervals overlap that the closed centre/clinic capacity limits
        public void DistributeBookingFrequencyPerIntervalToResources(SortedSet<BusyIntervalPoint> sortedIntervalPoints)
        {
            if (sortedIntervalPoints.Count == 0)
            {
                return;
            }

            var activeBookings = new ActiveBookings();
            // Starts unset; the first start point sets it because nothing is active yet.
            var intervalStart = default(BusyIntervalPoint);
            var sortedEventPoints = sortedIntervalPoints.ToList();

            // Records the same range on every resource, because the employee count applies to all
            // of them; only the resource count differs per resource.
            void OccupyInterval(DateTime from, DateTime to)
            {
                var range = new DateRange(ref from, ref to);
                foreach (var resource in Resources.Values)
                {
                    var (employeeBookings, resourceBookings) =
                        activeBookings.GetActiveBookingsCount(resource.Id);
                    var intervalOccupancy = new IntervalOccupancy(range, employeeBookings, resourceBookings);
                    resource.IntervalOccupancies.Add(intervalOccupancy);
                }
            }

            for (var i = 0; i < sortedEventPoints.Count; i++)
            {
                var eventPoint = sortedEventPoints[i];
                if (eventPoint.IsStartPoint)
                {
                    // A new booking starts while others are active, so the counts are about to
                    // change; close the stretch up to here and begin a new one.
                    if (intervalStart != null && (intervalStart.IsEndPoint || intervalStart.Point < eventPoint.Point) &&
                        activeBookings.HasActiveBookings)
                    {
                        //Interval is complete, next interval starts
                        OccupyInterval(intervalStart.Point, eventPoint.Point);
                        intervalStart = eventPoint;
                    }

                    // When nothing is active, the time before this point held no bookings and is
                    // not recorded; a new stretch begins here.
                    if (!activeBookings.HasActiveBookings)
                    {
                        intervalStart = eventPoint;
                    }

                    activeBookings.AddActiveBooking(eventPoint.Booking);
                }
                else
                {
                    // ElementAtOrDefault yields null after the last point, which is treated as "no
                    // further end at this instant".
                    var nextEventPoint = sortedEventPoints.ElementAtOrDefault(i + 1);

                    // Close the stretch unless the very next point is another end at the same
                    // instant. That later end will close it, with this booking still counted.
                    if (nextEventPoint == null || nextEventPoint.Point != eventPoint.Point ||
                        nextEventPoint.IsStartPoint)
                    {
                        OccupyInterval(intervalStart.Point, eventPoint.Point);
                        activeBookings.RemoveActiveBooking(eventPoint.Booking);
                        activeBookings.RemoveBookingsMarkedForRemoval();
                        // If bookings remain active, the next stretch starts at this end point.
                        intervalStart = eventPoint;
                    }
                    else
                    {
                        activeBookings.MarkBookingForRemoval(eventPoint.Booking);
                    }
                }
            }
        }

        /// <summary>
        /// Collects the start and end point of every booking on the day. The SortedSet both orders
        /// the points and keeps only one of any points its comparison rates equal.
        /// </summary>
        private SortedSet<BusyIntervalPoint> GetBusyIntervalPoints()
        {
            var sortedIntervalPoints = new SortedSet<BusyIntervalPoint>();
            foreach (var bookingItem in AllBookings)
            {
                foreach (var intervalPoint in bookingItem.ToIntervalPoints())
                {
                    sortedIntervalPoints.Add(intervalPoint);
                }
            }

            return sortedIntervalPoints;
        }

        /// <summary>
        /// Mutates each resource's Preblocks in place before collecting them, so those lists stay
        /// merged and re-sorted after this call.
        /// </summary>
        private MergedPreblocks MergeSimilarPreblocksAcrossResources()
        {
            var mergedPreblocks = new MergedPreblocks
            {
                BusinessId = _appointmentBook.BusinessId,
                EmployeeId = _appointmentBook.EmployeeId
            };

            foreach (var appointmentBookResource in Resources.Values)
            {
                appointmentBookResource.MergeSimilarPreblocks();
                mergedPreblocks.Add(appointmentBookResource.Preblocks);
            }

            return mergedPreblocks;
        }

        /// <summary>
        /// Re-evaluated on each enumeration, so it reflects resources and bookings added later.
        /// </summary>
        public IEnumerable<BookingItem> AllBookings => Resources.SelectMany(x => x.Value.Bookings).Concat(OtherBookings);
        public void AddResource(AppointmentBookResource appointmentBookResource)
        {
            // Dictionary.Add throws on a resource id that is already present.
            Resources.Add(appointmentBookResource.Id, appointmentBookResource);
        }

        /// <summary>
        /// Tracks which bookings overlap the current sweep position: the employee's bookings in one
        /// set and each resource's bookings in its own set.
        /// </summary>
        private class ActiveBookings
        {
            private readonly HashSet<BookingItem> _activeProviderBookings = new HashSet<BookingItem>();
            /// <summary>
            /// Counts every added booking, including ones with neither an employee nor a resource
            /// id. HasActiveBookings therefore still sees a booking that appears in no set.
            /// </summary>
            private int _activeBookingsCount;
            private readonly Dictionary<int, HashSet<BookingItem>> _activeBookingsPerResources = new Dictionary<int, HashSet<BookingItem>>(1);
            /// <summary>
            /// Ends deferred by the sweep until the last end at the same instant has closed the
            /// stretch.
            /// </summary>
            private readonly List<BookingItem> _activeBookingsScheduledForRemoval = new List<BookingItem>();

            public BookingItem LastAddedBooking { get; private set; }
            public BookingItem LastRemovedBooking { get; private set; }
            public bool HasActiveBookings => _activeBookingsCount > 0;

            public void AddActiveBooking(BookingItem booking)
            {
                if (booking.EmployeeId.HasValue)
                {
                    _activeProviderBookings.Add(booking);
                }

                if (booking.ResourceId.HasValue)
                {
                    if (!_activeBookingsPerResources.TryGetValue(booking.ResourceId.Value, out var activeBookingHashSet))
                    {
                        _activeBookingsPerResources.Add(booking.ResourceId.Value, activeBookingHashSet = new HashSet<BookingItem>(1));
                    }
                    activeBookingHashSet.Add(booking);
                }

                _activeBookingsCount++;
                LastAddedBooking = booking;
            }

            public void RemoveActiveBooking(BookingItem booking)
            {
                if (booking.EmployeeId != null)
                {
                    _activeProviderBookings.Remove(booking);
                }

                if (booking.ResourceId != null)
                {
                    if (_activeBookingsPerResources.TryGetValue(booking.ResourceId.Value, out var bookingItems))
                    {
                        bookingItems.Remove(booking);
                    }
                }

                LastRemovedBooking = booking;
                _activeBookingsCount--;
            }

            public (int employeeBookings, int resourceBookings) GetActiveBookingsCount(int resourceId)
            {
                _activeBookingsPerResources.TryGetValue(resourceId, out var activeResourceBookings);
                // The employee count is the same for every resource id; a resource with no entry
                // reports zero.
                return (_activeProviderBookings.Count, activeResourceBookings?.Count ?? 0);
            }

            public void MarkBookingForRemoval(BookingItem booking)
            {
                _activeBookingsScheduledForRemoval.Add(booking);
            }

            public void RemoveBookingsMarkedForRemoval()
            {
                foreach (var bookingItem in _activeBookingsScheduledForRemoval)
                {
                    RemoveActiveBooking(bookingItem);
                }

                // Cleared after removal so marked bookings are not removed again, which would
                // lower the count twice.
                _activeBookingsScheduledForRemoval.Clear();
            }
        }
    }
}
