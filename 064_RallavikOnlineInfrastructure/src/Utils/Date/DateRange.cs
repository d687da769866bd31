/*
 * Represents an immutable span between two DateTimes and offers parsing, comparison tests,
 * overlap, splitting, merging and moving. The constructor checks that From never follows To, and
 * new ranges are built through it, so derived results get the same checks. Equality, CompareTo and
 * the hash use From and To alone.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.Infrastructure.Utils.Date
{
    [Serializable]
    public readonly struct DateRange : IComparable<DateRange>, IEquatable<DateRange>
    {
        private const string CultureInvariantFormat = "MM/dd/yyyy HH:mm";

        public class DateRangeDistinctComparer : IComparer<DateRange>
        {
            /// <summary>
            /// Treats overlapping ranges as equal and orders only ranges that do not overlap, so a
            /// SortedSet using it sees an overlapping range as already present. Example:
            /// 08:00-09:00 against 09:00-10:00 gives -1 because touching ends count as separate,
            /// while 08:00-09:30 against 09:00-10:00 passes neither test and gives 0.
            /// </summary>
            public int Compare(DateRange x, DateRange y)
            {
                if (x.From.CompareTo(y.From) < 0)
                {
                    if (x.To.CompareTo(y.From) <= 0)
                        return -1;
                }
                if (x.From.CompareTo(y.From) > 0)
                {
                    if (x.From.CompareTo(y.To) >= 0)
                        return 1;
                }
                return 0;
            }
        }

        public static readonly DateRangeDistinctComparer NonOverlappingComparer = new DateRangeDistinctComparer();

        /// <summary>
        /// Rejects dates that the IsBeforeDefaultDate extension flags and a start after the end,
        /// but an equal start and end is allowed.
        /// </summary>
        public DateRange(in DateTime fromDate, in DateTime toDate)
        {
            if (fromDate.IsBeforeDefaultDate() || toDate.IsBeforeDefaultDate())
            {
                throw new CoreException(i18n.Resource.RangeMustStartAfter);
            }

            if (fromDate > toDate)
            {
                throw new CoreException(i18n.Resource.EndDateGreaterThanStart);
            }

            From = fromDate;
            To = toDate;
        }

        public readonly DateTime From;
        public readonly DateTime To;

        public static DateRange Parse(string from, string to)
        {
            var dtFrom = DateTime.ParseExact(from, CultureInvariantFormat, CultureInfo.InvariantCulture);
            var dtTo = DateTime.ParseExact(to, CultureInvariantFormat, CultureInfo.InvariantCulture);
            return new DateRange(in dtFrom, in dtTo);
        }

        /// <summary>
        /// Only the first two pieces are used, and fewer than two throws IndexOutOfRangeException.
        /// Each piece must match CultureInvariantFormat exactly, or ParseExact throws
        /// FormatException.
        /// </summary>
        public static DateRange Parse(string range)
        {
            var dashSeparatedValues =
                range.Split(Constants.StringConstants.HyphenSeparator);

            return Parse(dashSeparatedValues[0], dashSeparatedValues[1]);
        }

        public int Duration
        {
            // Counts whole minutes, truncated: 1 h 30 min 59 s gives 90.
            get { return (int)(To - From).TotalMinutes; }
        }

        public bool IsAdjacent(DateRange other)
        {
            // Uses inclusive bounds, so 08:00-09:00 and 09:00-10:00 are adjacent, yet under the
            // strict tests below they are neither overlapping nor disjoint.
            return From <= other.To && To >= other.From;
        }

        public bool IsOverlapping(DateRange other)
        {
            return From < other.To && To > other.From;
        }

        public bool IsDisjoint(DateRange other)
        {
            return From > other.To || To < other.From;
        }

        public bool Contains(DateRange other)
        {
            return From <= other.From && To >= other.To;
        }

        /// <summary>
        /// The ranges must meet, because for disjoint ranges the later start exceeds the earlier
        /// end and the constructor throws.
        /// </summary>
        public DateRange GetOverlap(DateRange other)
        {
            var maxBegin = Comparer<DateTime>.Default.Max(in From, in other.From);
            var minEnd = Comparer<DateTime>.Default.Min(in To, in other.To);
            return new DateRange(in maxBegin, in minEnd);
        }

        public IEnumerable<DateRange> SplitOn(DateRange other)
        {
            // Yields nothing without overlap. Otherwise it yields the parts of this range in time
            // order. Example: 08:00-12:00 split on 10:00-11:00 yields 08:00-10:00, 10:00-11:00 and
            // 11:00-12:00.
            if (IsOverlapping(other))
            {
                var intersection = GetOverlap(other);

                if (From < intersection.From)
                {
                    yield return new DateRange(From, intersection.From);
                    yield return intersection;
                }
                else
                {
                    yield return intersection;
                }

                if (intersection.To < To)
                    yield return new DateRange(intersection.To, To);
            }
        }

        public static bool TryMerge(DateRange first, DateRange second, out DateRange result)
        {
            // Spans from the earlier start to the later end. When neither test holds, result is
            // first and the method returns false.
            if (first.IsAdjacent(second) || first.IsOverlapping(second))
            {
                var maxBegin = Comparer<DateTime>.Default.Min(in first.From, in second.From);
                var minEnd = Comparer<DateTime>.Default.Max(in first.To, in second.To);
                result = new DateRange(in maxBegin, in minEnd);
                return true;
            }

            result = first;
            return false;
        }

        public DateRange Move(DateTime newDateTime)
        {
            var minutes = Duration;
            var newFromTime = newDateTime;
            var newToTime = newDateTime.AddMinutes(minutes);
            // A moved end that falls on a later day is clipped to EndOfDay of the new start.
            // Example: a 90-minute range moved to 23:00 would end at 00:30, so it ends at EndOfDay
            // of the start day instead.
            if (newToTime.Date != newFromTime.Date)
            {
                newToTime = newFromTime.EndOfDay();
            }
            return new DateRange(newFromTime, newToTime);
        }

        public DateRange Move(DateTime from, DateTime to)
        {
            // Uses only the arguments, not this instance, and applies the same clipping to the
            // start day.
            if (to.Date != from.Date)
            {
                to = from.EndOfDay();
            }
            return new DateRange(from, to);
        }

        public bool IsBefore(TimeSpan beforeTime)
        {
            // Compares time of day only, so the date is ignored.
            return From.TimeOfDay < beforeTime;
        }

        public bool IsAfter(TimeSpan afterTime)
        {
            return To.TimeOfDay > afterTime;
        }

        public int CompareTo(DateRange other)
        {
            var result = From.CompareTo(other.From);
            if (result == 0)
            {
                result = To.CompareTo(other.To);
            }
            return result;
        }

        public override bool Equals(object otherObj)
        {
            if (otherObj is DateRange other)
            {
                return Equals(other);
            }
            return false;
        }

        public bool Equals(DateRange other)
        {
            return From == other.From && To == other.To;
        }

        public override int GetHashCode()
        {
            // unchecked lets the multiply-add wrap on overflow instead of throwing.
            unchecked
            {
                int hash = 17;
                hash = hash * 23 + From.GetHashCode();
                hash = hash * 23 + To.GetHashCode();
                return hash;
            }
        }

        public override string ToString()
        {
            return From.ToString(CultureInvariantFormat, CultureInfo.InvariantCulture) + "-" + To.ToString(CultureInvariantFormat, CultureInfo.InvariantCulture);
        }

        public static bool operator == (DateRange left, DateRange right)
        {
            return left.Equals(right);
        }

        public static bool operator != (DateRange left, DateRange right)
        {
            return !(left == right);
        }
    }
}
