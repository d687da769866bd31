/*
 * Models pre-blocked time spans with their treatments and the rules for merging two spans. Spans
 * with the same dates that overlap or touch, and that list the same treatment ids in order, merge
 * in time through MergeOnSameTreatments. Spans that share any treatment id can pool their
 * treatments through MergeTreatmentSubset. Range is cached and rebuilt only after a date setter
 * has run.
 */
using Rallavik.Online.Infrastructure.Utils.Date;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Model.AppointmentBookings
{
    public class TreatmentItem
    {
        public int Id { get; set; }

        public int Duration { get; set; }

        /// <summary>
        /// Equality uses Id and Duration together, and the LINQ set calls below (Except, Intersect,
        /// Union) rely on it. Two entries with the same Id but different durations therefore count
        /// as different.
        /// </summary>
        public override bool Equals(object obj)
        {
            return obj is TreatmentItem other && other.Id == Id && other.Duration == Duration;
        }

        public override int GetHashCode()
        {
            // Example: Id 3 with Duration 30 hashes to 3*59+30 = 207; keep this in step with
            // Equals.
            return (Id.GetHashCode() * 59) + Duration.GetHashCode();
        }
    }

    public class PreblockTreatmentItem
    {
        public int PreblockId { get; set; }
        public int TreatmentId { get; set; }
        public int Duration { get; set; }
    }

    public class PreblockItem
    {
        private DateRange _range;
        /// <summary>
        /// Starts false, so Range returns the unassigned _range until a date setter marks it dirty.
        /// </summary>
        private bool _isRangeDirty = false;
        private DateTime _startDate;
        private DateTime _endDate;

        public int Id { get; set; }

        public string Name { get; set; }

        public DateTime StartDate { get => _startDate; set { _startDate = value; _isRangeDirty = true; } }

        public DateTime EndDate { get => _endDate; set { _endDate = value; _isRangeDirty = true; } }

        public int BusinessId { get; set; }

        public bool CanMergeOnSameTreatments(PreblockItem mergeCandidate) =>
            mergeCandidate.StartDate.Date == StartDate.Date && mergeCandidate.EndDate.Date == EndDate.Date &&
            (Range.IsOverlapping(mergeCandidate.Range) || Range.IsAdjacent(mergeCandidate.Range)) &&
            HasSameTreatments(mergeCandidate);

        public bool CanMergeOnAllowAllReschedule(PreblockItem mergeCandidate) =>
          mergeCandidate.StartDate.Date == StartDate.Date && mergeCandidate.EndDate.Date == EndDate.Date
            && AreTreatmentsASubset(mergeCandidate);

        public bool HasSameTreatments(PreblockItem mergeCandidate)
        {
            var newTreatmentIds = mergeCandidate.Treatments.Select(t => t.Id);
            var existingIds = Treatments.Select(t => t.Id);
            // SequenceEqual is order-sensitive, so ids [1,2] and [2,1] do not match.
            return newTreatmentIds.SequenceEqual(existingIds);
        }

        public bool AreTreatmentsASubset(PreblockItem mergeCandidate)
        {
            var newTreatmentIds = mergeCandidate.Treatments.Select(t => t.Id);
            var existingIds = Treatments.Select(t => t.Id);
            // True as soon as the two lists share one id; for example, [1,2] and [2,5] give true.
            return newTreatmentIds.Intersect(existingIds).Any();
        }

        public bool AreAllTreatmentsContained(PreblockItem mergeCandidate) =>
            !Treatments.Except(mergeCandidate.Treatments).Any();

        /// <summary>
        /// Widens this item to the earlier start and later end of the two; for example, 09:00 to
        /// 10:00 merged with 09:30 to 11:00 gives 09:00 to 11:00. Treatments are unchanged, and
        /// AllowAllReschedule becomes true if either item had it.
        /// </summary>
        public void MergeOnSameTreatments(PreblockItem mergeCandidate)
        {
            if (mergeCandidate.StartDate < StartDate)
            {
                StartDate = mergeCandidate.StartDate;
            }

            if (mergeCandidate.EndDate > EndDate)
            {
                EndDate = mergeCandidate.EndDate;
            }

            AllowAllReschedule |= mergeCandidate.AllowAllReschedule;
        }

        public void MergeTreatmentSubset(PreblockItem mergeCandidate)
        {
            // Union keeps this item's order, appends the candidate's new entries and drops equal
            // duplicates. It then assigns a new list, so references to the old list no longer see
            // changes.
            Treatments = (Treatments.Union(mergeCandidate.Treatments)).ToList();
        }

        public int EmployeeId { get; set; }
        public int? ResourceId { get; set; }

        public void RemoveDuplicateTreatments(PreblockItem itemToProcess)
        {
            // Intersect yields each common treatment once and List.Remove deletes only the first
            // equal entry, so a treatment held twice by itemToProcess keeps one copy. This item's
            // own list is not changed.
            var commonTreatments = Treatments.Intersect(itemToProcess.Treatments);
            foreach (var commonTreatment in commonTreatments)
            {
                itemToProcess.Treatments.Remove(commonTreatment);
            }
        }

        public bool AllowAllReschedule { get; set; }

        public DateRange Range
        {
            get
            {
                if (!_isRangeDirty)
                {
                    return _range;
                }

                _isRangeDirty = false;
                // Properties cannot be passed by ref, so the dates are copied to locals first.
                var start = StartDate;
                var end = EndDate;
                return _range = new DateRange(ref start, ref end);
            }
        }

        public List<TreatmentItem> Treatments { get; set; } = new List<TreatmentItem>();
    }
}
