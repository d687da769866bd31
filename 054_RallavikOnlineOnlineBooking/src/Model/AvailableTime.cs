/*
 * Models a bookable time span on one resource, together with counts of free employee and resource
 * slots left. Lists of these can be sorted, compared and merged, and written to and read from a
 * four-field text form. Parse reads the fields in the order ToString writes them,
 * SubstractAvailableTimesLeft lowers the counts as reservations are applied, and TryMergeRange
 * joins adjacent spans whose other fields all match. CompareTo sorts by time first, while the
 * shared ResourceComparer sorts by resource first, and both fall back to the two counts.
 */
using Rallavik.Online.Infrastructure.Constants;
using Rallavik.Online.Infrastructure.Utils.Date;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Represents an available time. If NumberOfFreeEmployeeTimesLeft and NumberOfFreeResourceTimesLeft are both set to 1, 
    /// this AvailableTime represents a free time; otherwise it represents a number of free times with the chosen ResourceId and Range. 
    /// </summary>
    [Serializable]
    public class AvailableTime : IComparable<AvailableTime>
    {
        
        public int ResourceId { get; }
        public DateRange Range { get; private set; }
        public int NumberOfFreeEmployeeTimesLeft { get; private set; }
        public int NumberOfFreeResourceTimesLeft { get; private set; }

        public AvailableTime(int resourceId, in DateRange dateRange, int numberOfFreeEmployeeTimesLeft = 1, int numberOfFreeResourceTimesLeft = 1)
        {
            ResourceId = resourceId;
            Range = dateRange;
            NumberOfFreeEmployeeTimesLeft = numberOfFreeEmployeeTimesLeft;
            NumberOfFreeResourceTimesLeft = numberOfFreeResourceTimesLeft;
        }

        /// <summary>
        /// Parses a string and returns an AvailableTime instance
        /// </summary>
        /// <param name="availableTimeString">Expected format: ResourceId|DateRange|NumberOfFreeEmployeeTimesLeft|NumberOfFreeResourceTimesLeft</param>
        /// <returns>Parsed AvailableTime</returns>
        /// <exception cref="ArgumentException">Thrown when the format is invalid.</exception>
        public static AvailableTime Parse(string availableTimeString)
        {
            // Null and empty input both throw ArgumentNullException before any splitting.
            if(string.IsNullOrEmpty(availableTimeString))
                throw new ArgumentNullException(nameof(availableTimeString));

            var parts = availableTimeString.Split(StringConstants.PipeSeparator);

            // Any field count other than four, such as a trailing separator giving five parts,
            // throws FormatException; int.Parse below throws FormatException or OverflowException
            // for bad numeric fields.
            if (parts.Length != 4)
                throw new FormatException($"Invalid format for availableTimeString. Expected format: {nameof(ResourceId)}|{nameof(DateRange)}|{nameof(NumberOfFreeEmployeeTimesLeft)}|{nameof(NumberOfFreeResourceTimesLeft)}");

            var resourceId = int.Parse(parts[0]);
            var dateRange = DateRange.Parse(parts[1]);
            var numberOfFreeEmployeeTimesLeft = int.Parse(parts[2]);
            var numberOfFreeResourceTimesLeft = int.Parse(parts[3]);

            return new AvailableTime(resourceId, in dateRange, numberOfFreeEmployeeTimesLeft, numberOfFreeResourceTimesLeft);
        }

        /// <summary>
        /// One shared stateless instance; sorting with it groups entries by resource id, then by
        /// range.
        /// </summary>
        public static readonly ResourceComparer ResourceComparer = new ResourceComparer();

        /// <summary>
        /// Applies one reservation: the employee count always drops by one, and the resource count
        /// drops only when the reservation is on this resource. Example: resource 5 with counts 2
        /// and 3 becomes 1 and 3 for a reservation on resource 7, or 1 and 2 for one on resource 5.
        /// </summary>
        public void SubstractAvailableTimesLeft(Reservation reservation)
        {
            if (ResourceId == reservation.ResourceId)
            {
                NumberOfFreeResourceTimesLeft--;
            }
            NumberOfFreeEmployeeTimesLeft--;
        }

        /// <summary>
        /// Determines the sort order, first order: Range - Start Datetime, second order: Resource ID
        /// </summary>
        public int CompareTo(AvailableTime other)
        {
            // Range decides first and the later comparisons only break ties, so two times with
            // equal ranges order by resource id, then by the employee count, then by the resource
            // count.
            var result = Range.CompareTo(other.Range);
            if (result != 0)
                return result;

            result = Comparer<int>.Default.Compare(ResourceId, other.ResourceId);

            if (result != 0)
                return result;

            result = Comparer<int>.Default.Compare(NumberOfFreeEmployeeTimesLeft, other.NumberOfFreeEmployeeTimesLeft);
            if (result != 0)
                return result;

            result = Comparer<int>.Default.Compare(NumberOfFreeResourceTimesLeft, other.NumberOfFreeResourceTimesLeft);
            return result;
        }

        public override string ToString()
        {
            return ResourceId.ToString() + "|" + Range.ToString() + "|" +
                NumberOfFreeEmployeeTimesLeft.ToString() + "|" + NumberOfFreeResourceTimesLeft.ToString();
        }

        public bool Equals(AvailableTime other)
        {
            return this.ResourceId == other.ResourceId && this.Range == other.Range && 
                this.NumberOfFreeEmployeeTimesLeft == other.NumberOfFreeEmployeeTimesLeft && this.NumberOfFreeResourceTimesLeft == other.NumberOfFreeResourceTimesLeft;
        }

        public override bool Equals(object obj)
        {
            // The as-cast turns null or any other type into a false result.
            var availableTime = obj as AvailableTime;
            return availableTime != null && Equals(availableTime);
        }

        public override int GetHashCode()
        {
            // Folds the same four fields Equals compares, using the multiplier 23; unchecked lets
            // the products wrap instead of throwing on overflow.
            unchecked
            {
                return ((((((17 * 23) + ResourceId.GetHashCode()) * 23) + Range.GetHashCode()) * 23) + NumberOfFreeResourceTimesLeft.GetHashCode()) * 23 + NumberOfFreeEmployeeTimesLeft.GetHashCode();
            }
        }

        /// <summary>
        /// Tries to extend this AvailableTime's Range (Start and/or End) with the one from the given AvailableTime.
        /// <para>
        /// Returns false if given availableTime is null, or if the AvailableTimes have different ResourceIds, 
        /// NumberOfFreeEmployeeTimesLeft, NumberOfFreeResourceTimesLeft or if they are not adjacent to each other.
        /// </para>
        /// </summary>
        public bool TryMergeRange(AvailableTime other)
        {
            if (other == null)
                return false;

            if (ResourceId != other.ResourceId || NumberOfFreeEmployeeTimesLeft != other.NumberOfFreeEmployeeTimesLeft ||
                NumberOfFreeResourceTimesLeft != other.NumberOfFreeResourceTimesLeft)
                return false;

            // On success only the Range changes, and only when the spans are adjacent and
            // DateRange.TryMerge succeeds; on any false return this instance is left as it was.
            // Example: two adjacent entries on resource 5, each with counts 1 and 1, become one
            // longer span, while the same pair with employee counts 1 and 2 is refused above.
            if (Range.IsAdjacent(other.Range) &&
                    DateRange.TryMerge(Range, other.Range, out var mergedRange))
            {
                Range = mergedRange;
                return true;
            }

            return false;
        }
    }

    public class ResourceComparer : IComparer<AvailableTime>
    {
        public int Compare(AvailableTime first, AvailableTime second)
        {
            var result = Comparer<int>.Default.Compare(first.ResourceId, second.ResourceId);
            if (result != 0)
                return result;

            result = first.Range.CompareTo(second.Range);
            if (result != 0)
                return result;

            result = Comparer<int>.Default.Compare(first.NumberOfFreeEmployeeTimesLeft, second.NumberOfFreeEmployeeTimesLeft);
            if (result != 0)
                return result;

            result = Comparer<int>.Default.Compare(first.NumberOfFreeResourceTimesLeft, second.NumberOfFreeResourceTimesLeft);
            return result;
        }
    }

}
