/*
 * Flattens a sequence of batches into one lazy stream of time slots, batch by batch in input
 * order, by calling GetTimeSlots on each.
 */
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model
{
    public static class AvailableTimeslotBatchExtenseions
    {
        public static IEnumerable<TimeSlot> GetTimeslots(this IEnumerable<AvailableTimeslotBatch> availableTimeslotBatches)
        {
            foreach (var ats in availableTimeslotBatches)
            {
                foreach (var timeslot in ats.GetTimeSlots())
                {
                    yield return timeslot;
                }
            }
        }
    }
}
