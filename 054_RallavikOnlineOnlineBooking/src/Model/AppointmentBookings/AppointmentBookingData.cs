/*
 * Per-resource data for one day: lists of bookings and preblocks, plus the occupancies the day's
 * sweep fills in. MergeSimilarPreblocks normalises a resource's preblocks in place. It groups them
 * by the AllowAllReschedule flag, merges entries with identical treatments, and strips overlap
 * between the two groups where ranges match. BookingItem is a value-like record: it uses its five
 * fields for equality, caches its date range, and orders by range and then ids.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.Infrastructure.Utils.Date;
using Rallavik.Online.OnlineBooking.Model.Appointments.FreeTimes.Intervals;

namespace Rallavik.Online.OnlineBooking.Model.AppointmentBookings
{
    public class AppointmentBookingData
    {
        public List<BookingItem> Bookings { get; set; }
        public List<PreblockItem> Preblocks { get; set; }
    }

    public class AppointmentBookResource : Resource
    {
        public List<BookingItem> Bookings { get; } = new List<BookingItem>();
        public List<PreblockItem> Preblocks { get; } = new List<PreblockItem>();
        public List<IntervalOccupancy> IntervalOccupancies { get; set; } = new List<IntervalOccupancy>();
        public AppointmentBookResource(int id, DateTime date) : base(id, date) { }

        public void MergeSimilarPreblocks()
        {
            // With fewer than two preblocks nothing can merge, so the list and its order are left
            // as they are.
            if (Preblocks.Count < 2)
            {
                return;
            }

            var allowAllReschedulePreblocks = new List<PreblockItem>();
            var mergedPreblocks = new List<PreblockItem>();

            for (int i = 0; i < Preblocks.Count; i++)
            {
                if (Preblocks[i].AllowAllReschedule)
                {
                    // Each flag value is merged only within its own list, so a regular and an
                    // allow-all preblock are never combined here.
                    MergeIdenticalTreatments(Preblocks[i], allowAllReschedulePreblocks);
                }
                else
                {
                    MergeIdenticalTreatments(Preblocks[i], mergedPreblocks);
                }
            }

            if (allowAllReschedulePreblocks.Count > 0 && mergedPreblocks.Count > 0)
            {
                // Matches regular preblocks to allow-all ones only on an identical Range.
                var lookup = mergedPreblocks.ToLookup(p => p.Range, p => p);
                for (int i = 0; i < allowAllReschedulePreblocks.Count; i++)
                {
                    // For each allow-all preblock, the first regular preblock with the same range
                    // that satisfies AreTreatmentsASubset is chosen. RemoveDuplicateTreatments is
                    // called with it, and the regular preblock is dropped if its treatment list is
                    // left empty.
                    var duplicatedPreblock = lookup[allowAllReschedulePreblocks[i].Range].FirstOrDefault(p => p.AreTreatmentsASubset(allowAllReschedulePreblocks[i]));
                    if (duplicatedPreblock != null)
                    {
                        allowAllReschedulePreblocks[i].RemoveDuplicateTreatments(duplicatedPreblock);
                        if (duplicatedPreblock.Treatments.Count == 0)
                        {
                            mergedPreblocks.Remove(duplicatedPreblock);
                        }
                    }
                }
            }

            Preblocks.Clear();
            Preblocks.AddRange(mergedPreblocks);
            Preblocks.AddRange(allowAllReschedulePreblocks);
            // Sorted by start; at equal starts regular preblocks come before allow-all ones,
            // because false orders before true.
            var orderedPreblocks = Preblocks.OrderBy(p => p.StartDate).ThenBy(p => p.AllowAllReschedule).ToList();
            Preblocks.Clear();
            Preblocks.AddRange(orderedPreblocks);
        }

        /// <summary>
        /// The first destination entry that CanMergeOnSameTreatments accepts absorbs the candidate.
        /// Otherwise the candidate is added as a new entry.
        /// </summary>
        public void MergeIdenticalTreatments(PreblockItem mergeCandidate, IList<PreblockItem> destination)
        {
            var candidateMerged = false;
            for (var i = 0; i < destination.Count; i++)
            {
                if (destination[i].CanMergeOnSameTreatments(mergeCandidate))
                {
                    destination[i].MergeOnSameTreatments(mergeCandidate);
                    candidateMerged = true;
                    break;
                }
            }

            if (!candidateMerged)
            {
                destination.Add(mergeCandidate);
            }
        }

        /// <summary>
        /// Skips the candidate itself by reference. If an entry contains all of the candidate's
        /// treatments, it absorbs them and the candidate leaves the list. If the entry only
        /// satisfies AreTreatmentsASubset, it merges but the candidate stays. Either way only the
        /// first match is used.
        /// </summary>
        public void MergeTreatmentSubset(PreblockItem mergeCandidate, IList<PreblockItem> destination)
        {
            for (int i = 0; i < destination.Count; i++)
            {
                if (destination[i] == mergeCandidate) { continue; }

                if (destination[i].AreAllTreatmentsContained(mergeCandidate))
                {
                    destination[i].MergeTreatmentSubset(mergeCandidate);
                    destination.Remove(mergeCandidate);
                    break;
                }
                if (destination[i].AreTreatmentsASubset(mergeCandidate))
                {
                    destination[i].MergeTreatmentSubset(mergeCandidate);
                    break;
                }
            }
        }
    }

    public class BookingItem : IComparable<BookingItem>
    {
        public int Id { get; set; }
        DateTime _startDate, _endDate;
        /// <summary>
        /// Cache for Range; both date setters reset it to default, which the getter treats as "not
        /// built yet".
        /// </summary>
        DateRange range;
        public DateTime StartDate
        {
            get => _startDate;
            set
            {
                _startDate = value;
                range = default;
            }
        }
        public DateTime EndDate
        {
            get => _endDate;
            set
            {
                _endDate = value;
                range = default;
            }
        }
        public int? EmployeeId { get; set; }
        public int? ResourceId { get; set; }

        public DateRange Range
        {
            get
            {
                if (range == default)
                {
                    range = new DateRange(ref _startDate, ref _endDate);
                }

                return range;
            }
        }
        
        public bool Equals(BookingItem other)
        {
            return Id == other.Id && StartDate == other.StartDate && EndDate == other.EndDate && EmployeeId == other.EmployeeId && ResourceId == other.ResourceId;
        }

        /// <summary>
        /// Yields the start point and then the end point, both referring to this booking so the
        /// sweep can add and remove it.
        /// </summary>
        public IEnumerable<BusyIntervalPoint> ToIntervalPoints()
        {
            yield return new BusyIntervalPoint(this.StartDate, this);
            yield return new BusyIntervalPoint(this.EndDate, this);
        }

        public override bool Equals(object obj)
        {
            return obj is BookingItem item && Equals(item);
        }

        public override int GetHashCode()
        {
            int hashCode = 1024023938;
            hashCode = hashCode * -1521134295 + Id.GetHashCode();
            hashCode = hashCode * -1521134295 + StartDate.GetHashCode();
            hashCode = hashCode * -1521134295 + EndDate.GetHashCode();
            // A null id makes the lifted expression null, and GetValueOrDefault then resets the
            // running hash to 0. Equal items still hash equally, so this stays consistent with
            // Equals.
            hashCode = (hashCode * -1521134295 + EmployeeId?.GetHashCode()).GetValueOrDefault();
            hashCode = (hashCode * -1521134295 + ResourceId?.GetHashCode()).GetValueOrDefault();
            return hashCode;
        }

        public override string ToString()
        {
            // A missing employee or resource id is printed as 0.
            return Id + "|" + Range + "|" + (EmployeeId.HasValue ? EmployeeId.ToString() : "0") + "|" + (ResourceId.HasValue ? ResourceId.ToString() : "0");
        }

        public int CompareTo(BookingItem other)
        {
            // Orders by range first, then resource id, employee id and Id; Nullable.Compare puts a
            // null id before any value.
            int compared = Range.CompareTo(other.Range);
            if (compared == 0)
            {
                compared = Nullable.Compare(ResourceId, other.ResourceId);
            }

            if (compared == 0)
            {
                compared = Nullable.Compare(EmployeeId, other.EmployeeId);
            }

            if (compared == 0)
            {
                compared = Id.CompareTo(other.Id);
            }

            return compared;
        }
    }
}
