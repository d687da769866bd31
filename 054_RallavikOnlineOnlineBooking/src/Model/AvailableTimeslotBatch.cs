/*
 * Holds one clinician's bookable window at a clinic, with its available times per resource and the
 * treatments offered, and turns them into TimeSlot records. Callers first add reservations through
 * AddReservation or AddReservations, which keep only those overlapping the batch range.
 * GetTimeSlots then cuts the reserved periods out of the available times and merges what is left.
 * It yields one slot for each treatment and available time, clipped to the batch Start and End.
 * UnfoldTimeslots builds the same cross product straight from AvailableTimes. Start and End go
 * through ProcessDate on every set, and equality and hashing cover the scheduling fields but not
 * ID or RowVersion.
 */
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Utils.Date;
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Model.AvailableAppointmentsSync;
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class AvailableTimeslotBatch : ICloneable<AvailableTimeslotBatch>
    {
        /// <summary>
        /// Floor for Start and End: ProcessDate raises any earlier value to 1900-01-01, and
        /// IsFullySpecified treats a Start at or below it as unset.
        /// </summary>
        public static readonly DateTime MinDateTime = new DateTime(1900, 1, 1);

        public static readonly DateRangeTimeOnlyComparer TimeComparer = new DateRangeTimeOnlyComparer();

        private DateTime _start;
        private DateTime _end;

        /// <summary>
        /// Cache for Range, filled from the Start and End of the first Range read and reused
        /// afterwards.
        /// </summary>
        public DateRange? _range;

        /// <summary>
        /// Sets the backing fields directly, so both bounds start at MinDateTime without passing
        /// through ProcessDate.
        /// </summary>
        public AvailableTimeslotBatch()
        {
            _start = MinDateTime;
            _end = MinDateTime;
        }

        public AvailableTimeslotBatch(DateTime start, DateTime end)
        {
            Start = start;
            End = end;
        }

        [DataMember(Order = 0)]
        public int ID { get; set; }

        [DataMember(Order = 1, IsRequired = true)]
        [Required]
        public DateTime Start
        {
            get { return _start; }
            set { _start = ProcessDate(value); }
        }

        [DataMember(Order = 2, IsRequired = true)]
        [Required]
        public DateTime End
        {
            get { return _end; }
            set { _end = ProcessDate(value); }
        }


        [DataMember(Order = 4, IsRequired = true)]
        [Required]
        public int ClinicID { get; set; }

        [DataMember(Order = 5, IsRequired = true)]
        [Required]
        public int ClinicianID { get; set; }

        public Clinician Clinician { get; set; }


        [DataMember(Order = 7, IsRequired = true)]
        [Required]
        public Guid RallavikDatabaseID { get; set; }

        [OnlyOnline]
        [DataMember(Order = 8)]
        public byte[] RowVersion { get; set; }

        [DataMember(Order = 9)]
        public List<AvailableTime> AvailableTimes { get; set; } = new List<AvailableTime>();

        [DataMember(Order = 10)]
        public List<AvailableAppointmentsSync.Treatment> Treatments { get; set; } = new List<AvailableAppointmentsSync.Treatment>();

        public DateRange Range
        {
            get
            {
                var nullableRange = _range ?? new DateRange(Start, End);
                _range = nullableRange;
                return nullableRange;
            }
        }

        /// <summary>
        /// Reservations gathered by AddReservation for GetTimeSlots to subtract; they are not
        /// serialized, not copied by Clone and not used by Equals or GetHashCode.
        /// </summary>
        private readonly List<Reservation> _reservations = new List<Reservation>();

        /// <summary>
        /// Reservations that do not overlap the batch Range are dropped here, so ApplyReservations
        /// only sees relevant ones; duplicates are still added.
        /// </summary>
        public void AddReservation(Reservation reservation)
        {
            if (Range.IsOverlapping(reservation.Range))
            {
                _reservations.Add(reservation);
            }
        }

        public void AddReservations(IEnumerable<Reservation> reservations)
        {
            foreach (var reservation in reservations)
            {
                AddReservation(reservation);
            }
        }

        /// <summary>
        /// Scalars go through the setters, but AvailableTimes, Treatments and RowVersion are
        /// assigned by reference, so the clone shares those lists and the array; reservations,
        /// Clinician and the cached range are not carried over.
        /// </summary>
        public AvailableTimeslotBatch Clone()
        {
            return new AvailableTimeslotBatch
            {
                ID = ID,
                ClinicID = ClinicID,
                ClinicianID = ClinicianID,
                End = End,
                Start = Start,
                RallavikDatabaseID = RallavikDatabaseID,
                RowVersion = RowVersion,
                AvailableTimes = AvailableTimes,
                Treatments = Treatments
            };
        }

        /// <summary>
        /// Yields nothing when the ranges do not overlap. Otherwise each range from SplitOn becomes
        /// a chunk with the original resource and counts. Chunks inside the reservation get the
        /// reservation subtracted, and chunks left with no free employee or resource time are
        /// dropped.
        /// </summary>
        public IEnumerable<AvailableTime> ChunkAvailableTimeAndSubstractReservation(AvailableTime availableTime, Reservation reservation)
        {
            if (!availableTime.Range.IsOverlapping(reservation.Range))
            {
                yield break;
            }
            foreach (var range in availableTime.Range.SplitOn(reservation.Range))
            {
                var chunk = new AvailableTime(availableTime.ResourceId, range, availableTime.NumberOfFreeEmployeeTimesLeft, availableTime.NumberOfFreeResourceTimesLeft);
                if (reservation.Range.Contains(chunk.Range))
                {
                    chunk.SubstractAvailableTimesLeft(reservation);
                }
                if (chunk.NumberOfFreeEmployeeTimesLeft > 0 && chunk.NumberOfFreeResourceTimesLeft > 0)
                {
                    yield return chunk;
                }
            }
        }

        public IEnumerable<TimeSlot> GetTimeSlots()
        {
            // With reservations, the times come reduced and merged from ApplyReservations; without
            // them, AvailableTimes is passed through GetMergedAvailableTimes.
            var availableTimes = _reservations.HasItems() ? ApplyReservations() : AvailableTimes.GetMergedAvailableTimes();
            // Treatments form the outer loop, so slots come grouped per treatment, one per
            // available time in each group.
            foreach (var treatment in Treatments)
            {
                foreach (var availableTime in availableTimes)
                {
                    // Clips each available time to the batch window; a batch of 09:00-12:00 with
                    // an available time of 08:30-10:00 gives a slot of 09:00-10:00.
                    var start = System.Collections.Generic.Comparer<DateTime>.Default.Max(Start, availableTime.Range.From);
                    var end = System.Collections.Generic.Comparer<DateTime>.Default.Min(End, availableTime.Range.To);

                    // Available times lying wholly outside the batch window clip to an empty or
                    // inverted range and are skipped.
                    if (start >= end)
                    {
                        continue;
                    }

                    var timeSlot = new TimeSlot
                                   {
                                       AvailableTimeslotBatchId = ID,
                                       ClinicID = ClinicID,
                                       ClinicianID = ClinicianID,
                                       Start = start,
                                       End = end,
                                       ResourceId = availableTime.ResourceId,
                                       TreatmentID = treatment.TreatmentId,
                                       AllowAllReschedule = treatment.AllowAllReschedule,
                                       RallavikDatabaseID = RallavikDatabaseID,
                                       RowVersion = RowVersion
                                   };
                    yield return timeSlot;
                }
            }
        }

        private IEnumerable<AvailableTime> ApplyReservations()
        {
            if (!_reservations.IsEmpty())
            {
                _reservations.Sort();
                // this is to reduce reallocations of internal structures
                var availableTimesCopy = new List<AvailableTime>(AvailableTimes.Count + (_reservations.Count * 3));

                // Works on a copy, so the subtraction leaves AvailableTimes itself unchanged.
                availableTimesCopy.AddRange(AvailableTimes);

                // we need to change available times based on reservations (only those that are still in there)

                // outer loop will be much smaller, because
                // AvailableTimeslotBatch by definition is meant to be easy to query on, because AvailableTimeslotBatch
                // is divided into days and there is also Time
                // so list of reservations should be much smaller
                foreach (var reservation in _reservations)
                {
                    // inner loop and loop modification, but ... list should be much smaller because
                    // it is AvailableTimeslotBatch, so assumption is if call GetTimeSlots
                    // it is per specific day, so list of AvailableTimes should be small as well
                    for (var i = 0; i < availableTimesCopy.Count; i++)
                    {
                        var availableTime = availableTimesCopy[i];
                        if (availableTime.Range.IsOverlapping(reservation.Range))
                        {
                            foreach (var atChunk in ChunkAvailableTimeAndSubstractReservation(availableTime, reservation))
                            {
                                // Each chunk goes in just before the original entry and i moves
                                // past it, so i keeps pointing at the original; two chunks at
                                // index 3 land at 3 and 4, leaving the original at 5.
                                availableTimesCopy.Insert(i, atChunk);
                                i++;
                            }
                            // Removing the original and stepping i back makes the loop's increment
                            // land on the entry that followed it, so chunks just inserted are not
                            // checked again against this reservation; if no chunk survives, the
                            // entry simply disappears.
                            availableTimesCopy.RemoveAt(i);
                            i--;
                        }
                    }
                }

                // now we need to sort by ResourceId again
                availableTimesCopy.Sort(AvailableTime.ResourceComparer);

                // now we need to merge again
                return availableTimesCopy.GetMergedAvailableTimes();
            }

            // Reached only with no reservations, returning the list unmerged; GetTimeSlots never
            // takes this path because it checks for reservations first.
            return AvailableTimes;
        }

        /// <summary>
        /// Same treatment-by-time cross product as GetTimeSlots, but on the raw AvailableTimes: no
        /// reservations, no merging, and clipped ranges that end up empty or inverted are still
        /// yielded.
        /// </summary>
        public IEnumerable<TimeSlot> UnfoldTimeslots()
        {
            foreach (var treatment in Treatments)
            {
                foreach (var availableTime in AvailableTimes)
                {
                    var timeSlot = new TimeSlot()
                    {
                        AvailableTimeslotBatchId = ID,
                        ClinicID = ClinicID,
                        ClinicianID = ClinicianID,
                        Start = System.Collections.Generic.Comparer<DateTime>.Default.Max(Start, availableTime.Range.From),
                        End = System.Collections.Generic.Comparer<DateTime>.Default.Min(End, availableTime.Range.To),
                        ResourceId = availableTime.ResourceId,
                        TreatmentID = treatment.TreatmentId,
                        AllowAllReschedule = treatment.AllowAllReschedule,
                        RallavikDatabaseID = RallavikDatabaseID,
                        RowVersion = RowVersion
                    };
                    yield return timeSlot;
                }
            }
        }

        public TimeSpan Duration => End - Start;

        /// <summary>
        /// 24-hour times without a leading zero on the hour, for example 9:05 - 17:30.
        /// </summary>
        public string StartEndFormatted => Start.ToString("H:mm") + " - " + End.ToString("H:mm");

        /// <summary>
        /// True only with positive clinic and clinician ids, a database id other than the default
        /// Guid, at least one treatment, a Start after 1900-01-01 and an End after Start.
        /// </summary>
        public bool IsFullySpecified()
        {
            return ClinicID > 0 && ClinicianID > 0 && RallavikDatabaseID != default && Treatments.HasItems() &&
                Start > MinDateTime && End > Start;
        }

        /// <summary>
        /// Combines the same fields Equals compares, with the lists hashed as sequences, so ID and
        /// RowVersion do not affect the result.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = -1934543624;

            hashCode = (hashCode * -1521134295) + Start.GetHashCode();
            hashCode = (hashCode * -1521134295) + End.GetHashCode();
            hashCode = (hashCode * -1521134295) + ClinicID.GetHashCode();
            hashCode = (hashCode * -1521134295) + ClinicianID.GetHashCode();
            hashCode = (hashCode * -1521134295) + RallavikDatabaseID.GetHashCode();
            hashCode = (hashCode * -1521134295) + AvailableTimes.GetSequenceHashCode();
            hashCode = (hashCode * -1521134295) + Treatments.GetSequenceHashCode();

            return hashCode;
        }

        public override string ToString()
        {
            return $"Start: [{Start}] End: [{End}]\r\n"
                   + $"Clinic: [{ClinicID}] Clinician: [{ClinicianID}]\r\n"
                   + $"Treatments: [{string.Join("; ", Treatments)}]\r\n"
                   + $"DBID: [{RallavikDatabaseID}]\r\n"
                   + $"AvailableTimes [{string.Join("; ", AvailableTimes)}]\r\n"
                   + $"TreatmentGroups [{string.Join("; ", Treatments)}]";
        }

        public override bool Equals(object obj)
        {
            return obj is AvailableTimeslotBatch timeSlot && Equals(timeSlot);
        }

        /// <summary>
        /// Lists are compared element by element in order, so the same times in a different order
        /// make two batches unequal; ID, RowVersion, Clinician and reservations are ignored.
        /// </summary>
        private bool Equals(AvailableTimeslotBatch timeSlot)
        {
            return timeSlot.ClinicID.Equals(ClinicID)
                   && timeSlot.ClinicianID.Equals(ClinicianID)
                   && timeSlot.RallavikDatabaseID.Equals(RallavikDatabaseID)
                   && timeSlot.Start.Equals(Start)
                   && timeSlot.End.Equals(End)
                   && timeSlot.AvailableTimes.SequenceEqual(AvailableTimes)
                   && timeSlot.Treatments.SequenceEqual(Treatments);
        }

        /// <summary>
        /// Raises values before 1900-01-01 to that date and drops seconds and smaller parts, so
        /// 10:15:42.5 becomes 10:15:00; the rebuilt value does not keep the input's DateTimeKind.
        /// </summary>
        private static DateTime ProcessDate(DateTime value)
        {
            if (value < MinDateTime)
            {
                value = MinDateTime;
            }

            // no need to keep seconds in dates
            return new DateTime(value.Year, value.Month, value.Day, value.Hour, value.Minute, 0);
        }

        /// <summary>
        /// Adds one entry for resource 0 that spans the whole batch with one free employee time and
        /// one free resource time.
        /// </summary>
        public void AssignDefaultAvailableTime()
        {
            this.AvailableTimes.Add(new AvailableTime(0, new DateRange(this.Start, this.End), 1, 1));
        }
    }
}
