/*
 * Builds an appointment book of one day, one resource and one 9–12 work period with a 30-minute
 * treatment, then adds bookings. It checks the free slots that GetUsableTimeBatches and
 * GetTimeSlots derive, and how TimeSlotDiffV2.Compare turns two such batch sets into removals and
 * additions. The concurrency limit decides whether a booking takes its period out of the free
 * time. Each test builds its own book, so nothing carries over between them.
 */
using System;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The free-slot sync: an appointment book (work periods as preblocks, and bookings) gives the
    /// time slots that are synchronized to Rallavik Online.
    /// </summary>
    public class FreeTimeSlotTests
    {
        /// <summary>
        /// Every preblock, booking and expected slot falls on this one day, so the assertions
        /// compare hours only.
        /// </summary>
        private static readonly DateTime Day = new DateTime(2026, 3, 2);
        private static readonly Guid DatabaseId = new Guid("6f0c2f4e-6b0c-4f3e-9d55-1c7a5a1e2b10");

        /// <summary>
        /// Sets the per-period and per-resource limits to the same value, so one argument controls
        /// concurrency. The preblock, the resource and the bookings all use resource 1 and employee
        /// 5, so the bookings land on the same calendar as the work period.
        /// </summary>
        private static AppointmentBook Book(int maxPerTimePeriod, params BookingItem[] bookings)
        {
            var book = new AppointmentBook { EmployeeId = 5, BusinessId = 3, DatabaseId = DatabaseId, MaxConcurrentBookingsPerTimePeriod = maxPerTimePeriod, MaxConcurrentBookingsPerResource = maxPerTimePeriod };
            var day = new AppointmentBookDay(Day, book);
            var resource = new AppointmentBookResource(1, Day);
            var preblock = new PreblockItem { Id = 11, StartDate = Day.AddHours(9), EndDate = Day.AddHours(12), ResourceId = 1, EmployeeId = 5, BusinessId = 3 };
            preblock.Treatments.Add(new TreatmentItem { Id = 7, Duration = 30 });
            resource.Preblocks.Add(preblock);
            resource.Bookings.AddRange(bookings);
            day.AddResource(resource);
            book.Days.Add(day);
            return book;
        }

        /// <summary>
        /// Whole-hour bookings on resource 1 for employee 5; the caller picks the id and the hours.
        /// </summary>
        private static BookingItem Booking(int id, int fromHour, int toHour) =>
            new BookingItem { Id = id, StartDate = Day.AddHours(fromHour), EndDate = Day.AddHours(toHour), EmployeeId = 5, ResourceId = 1 };

        [Fact]
        public void A_booking_inside_the_work_period_is_cut_out_of_the_free_slots()
        {
            // With a limit of one, the 10–11 booking splits the 9–12 period into 9–10 and 11–12.
            var slots = Book(1, Booking(100, 10, 11)).GetUsableTimeBatches().SelectMany(b => b.GetTimeSlots()).ToList();

            Assert.Equal(new[] { (9, 10), (11, 12) }, slots.Select(s => (s.Start.Hour, s.End.Hour)).ToArray());
            // Each slot carries the preblock's treatment, the book's employee and business, the
            // resource, and the database id set on the book.
            Assert.All(slots, s =>
            {
                Assert.Equal(7, s.TreatmentID);
                Assert.Equal(5, s.ClinicianID);
                Assert.Equal(3, s.ClinicID);
                Assert.Equal(1, s.ResourceId);
                Assert.Equal(DatabaseId, s.RallavikDatabaseID);
            });
        }

        [Fact]
        public void With_room_for_two_concurrent_bookings_a_booked_period_stays_free()
        {
            // A limit of two leaves room beside the single booking, so the whole 9–12 period comes
            // back as one slot.
            var slots = Book(2, Booking(100, 10, 11)).GetUsableTimeBatches().SelectMany(b => b.GetTimeSlots()).ToList();

            Assert.Equal(new[] { (9, 12) }, slots.Select(s => (s.Start.Hour, s.End.Hour)).ToArray());
        }

        [Fact]
        public void Back_to_back_bookings_leave_no_slot_between_them()
        {
            // 9–10 and 10–11 touch at ten, so the gap between them is empty and only 11–12
            // remains.
            var slots = Book(1, Booking(100, 9, 10), Booking(101, 10, 11)).GetUsableTimeBatches().SelectMany(b => b.GetTimeSlots()).ToList();

            Assert.Equal(new[] { (11, 12) }, slots.Select(s => (s.Start.Hour, s.End.Hour)).ToArray());
        }
    }
}

namespace OnlineBooking.Tests
{
    using Rallavik.Online.OnlineBooking.Model;

    /// <summary>
    /// The free-slot sync uploads the difference between what Rallavik Online holds and what the
    /// appointment book gives now.
    /// </summary>
    public class FreeTimeSlotSyncDiffTests
    {
        private static readonly DateTime Day = new DateTime(2026, 3, 2);
        private static readonly Guid DatabaseId = new Guid("6f0c2f4e-6b0c-4f3e-9d55-1c7a5a1e2b10");

        /// <summary>
        /// Builds the same book as FreeTimeSlotTests but leaves the concurrency limits at their
        /// defaults. It returns the batches as an array so both sides of a comparison are fixed.
        /// </summary>
        private static AvailableTimeslotBatch[] Batches(params BookingItem[] bookings)
        {
            var book = new AppointmentBook { EmployeeId = 5, BusinessId = 3, DatabaseId = DatabaseId };
            var day = new AppointmentBookDay(Day, book);
            var resource = new AppointmentBookResource(1, Day);
            var preblock = new PreblockItem { Id = 11, StartDate = Day.AddHours(9), EndDate = Day.AddHours(12), ResourceId = 1, EmployeeId = 5, BusinessId = 3 };
            preblock.Treatments.Add(new TreatmentItem { Id = 7, Duration = 30 });
            resource.Preblocks.Add(preblock);
            resource.Bookings.AddRange(bookings);
            day.AddResource(resource);
            book.Days.Add(day);
            return book.GetUsableTimeBatches().ToArray();
        }

        [Fact]
        public void A_new_booking_replaces_the_online_batch_and_an_unchanged_book_uploads_nothing()
        {
            // Represents what is held online: the same book with no booking.
            var online = Batches();
            var booked = Batches(new BookingItem { Id = 100, StartDate = Day.AddHours(10), EndDate = Day.AddHours(11), EmployeeId = 5, ResourceId = 1 });

            // The free 9–12 batch becomes one removal and the split batch one addition, rather
            // than a change in place.
            var diff = TimeSlotDiffV2.Compare(DatabaseId, online, booked, Day);

            Assert.True(diff.HasChanges);
            Assert.Single(diff.Removed);
            Assert.Single(diff.Added);
            Assert.Equal(new[] { (9, 10), (11, 12) }, diff.Added[0].GetTimeSlots().Select(s => (s.Start.Hour, s.End.Hour)).ToArray());
            // Two books built from the same booking compare equal, so Compare reports no changes.
            Assert.False(TimeSlotDiffV2.Compare(DatabaseId, booked, Batches(new BookingItem { Id = 100, StartDate = Day.AddHours(10), EndDate = Day.AddHours(11), EmployeeId = 5, ResourceId = 1 }), Day).HasChanges);
        }
    }
}
