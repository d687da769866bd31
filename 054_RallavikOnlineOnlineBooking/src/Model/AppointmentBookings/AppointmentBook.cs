/*
 * Describes one appointment book for an employee in a business and database. It holds concurrency
 * limits and a list of days, and GetUsableTimeBatches flattens each day's available time batches
 * into one list.
 */
using Rallavik.Online.Infrastructure.Utils.Date;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model.AppointmentBookings
{
    public class AppointmentBook
    {
        public int EmployeeId { get; set; }

        public int BusinessId { get; set; }

        public Guid DatabaseId { get; set; }

        public int MaxConcurrentBookingsPerResource { get; set; } = 1;

        public int MaxConcurrentBookingsPerTimePeriod { get; set; } = 1;

        /// <summary>
        /// True only when both limits are still 1, which is their default value.
        /// </summary>
        public bool HasDefaultConcurrentSettings => MaxConcurrentBookingsPerResource == 1 && MaxConcurrentBookingsPerTimePeriod == 1;

        public List<AppointmentBookDay> Days { get; set; } = new List<AppointmentBookDay>();

        public List<AvailableTimeslotBatch> GetUsableTimeBatches()
        {
            var count = Days.Count;
            const int averageBatchesPerDay = 4;
            // The capacity assumes four batches per day, so 5 days reserve 20 slots; the list
            // still grows past that when needed.
            var bookBatches = new List<AvailableTimeslotBatch>(count * averageBatchesPerDay);
            for (int i = 0; i < count; i++)
            {
                // Batches are appended day by day, so the result follows the order of Days.
                var availableBatchesPerWeek = Days[i].GetAvailableTimeBatches();
                bookBatches.AddRange(availableBatchesPerWeek);
            }

            return bookBatches;
        }
    }
}
