/*
 * Compares date ranges by the time of day of From and To alone, so ranges on different days with
 * the same clock times are equal, and it hashes those same values to match.
 */
using System.Collections.Generic;

namespace Rallavik.Online.Infrastructure.Utils.Date
{
    public class DateRangeTimeOnlyComparer : IEqualityComparer<DateRange>
    {
        public bool Equals(DateRange x, DateRange y)
        {
            return (x.From.TimeOfDay.Equals(y.From.TimeOfDay)) &&
                   (x.To.TimeOfDay.Equals(y.To.TimeOfDay));
        }

        public int GetHashCode(DateRange obj)
        {
            unchecked
            {
                int hash = 17;
                hash = hash * 23 + obj.From.TimeOfDay.GetHashCode();
                hash = hash * 23 + obj.To.TimeOfDay.GetHashCode();
                return hash;
            }
        }
    }
}
