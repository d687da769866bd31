/*
 * Collapses runs of available times for the same resource into single entries, lazily, letting
 * DateRange.TryMerge decide whether two neighbours join.
 */
using System.Collections.Generic;
using Rallavik.Online.Infrastructure.Utils.Date;

namespace Rallavik.Online.OnlineBooking.Model
{
    public static class AvailableTimeExtensions
    {
        public static IEnumerable<AvailableTime> GetMergedAvailableTimes(this IEnumerable<AvailableTime> availableTimes)
        {
            // Holds the run being built; it is null only before the first item, so an empty input
            // yields nothing.
            AvailableTime? mergedTime = null;
            foreach (var currentTime in availableTimes)
            {
                // Only neighbours in input order are compared: r1, r2, r1 yields three entries
                // because the resource changes between them, so unsorted input merges less.
                if (mergedTime != null && mergedTime.ResourceId == currentTime.ResourceId
                                       && DateRange.TryMerge(mergedTime.Range, currentTime.Range, out var dateRange))
                {
                    mergedTime = new AvailableTime(mergedTime.ResourceId, dateRange);
                    continue;
                }

                if (mergedTime != null)
                    yield return mergedTime;

                mergedTime = currentTime;
            }

            // Flushes the last run, which the loop never yields itself.
            if (mergedTime != null)
                yield return mergedTime;
        }
    }
}
