/*
 * Reads free working periods from the FreeTimes table of the free booking DAC and turns them into
 * time slots. Overlapping or adjoining periods are tidied by MergeTimeSlots. One overload searches
 * by clinician and database, the other by booking specification with an optional resource filter.
 * GetTimeSlots reuses the second one with a booking's own slot as the search window. The
 * controller also marks a clinician's periods as exported and reads clinician sync values.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Transactions;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class FreeBookingController : BaseController, IFreeBookingController
    {
        public FreeBookingController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Search dates are cut to their day, so the DAC sees whole days. Slots ending before the
        /// exact searchStartDate are then dropped, and after merging only slots whose End is after
        /// their Start are returned. ClinicianID comes from the clinician argument, while clinic,
        /// resource and treatment come from each row.
        /// </summary>
        public IEnumerable<TimeSlot> GetFreeTimeSlots(RallavikDatabase database, Clinician clinician, DateTime searchStartDate, DateTime searchEndDate)
        {
            var freeBookingDac = new FreeBookingDAC(ConnectionString);
            var result = freeBookingDac
                               .GetFreeWorkPeriodsLegacy(searchStartDate.Date, searchEndDate.Date, clinician.ClinicID, clinician.ID, null, null)
                               .Tables["FreeTimes"]
                               .Rows.Cast<DataRow>()
                               .Select(timeSlot => new TimeSlot
                               {
                                   Start = timeSlot.Field<DateTime>("PeriodStart"),
                                   End = timeSlot.Field<DateTime>("PeriodEnd"),
                                   ClinicID = timeSlot.Field<int>("BusinessID"),
                                   RallavikDatabaseID = database.RallavikDatabaseID,
                                   ResourceId = timeSlot.Field<int>("ResourceID"),
                                   ClinicianID = clinician.ID,
                                   TreatmentID = timeSlot.Field<int>("BookingModelID"),
                                   AllowAllReschedule = timeSlot.Field<bool>("AllowAllReschedule"),
                               })
                               .Where(ts => ts.End >= searchStartDate);

            return MergeTimeSlots(result).Where(r => r.End > r.Start);
        }

        /// <summary>
        /// Merges slots within each group that shares clinician, clinic, treatment and resource.
        /// Slots are sorted by start, longest first when starts are equal. Each slot then absorbs
        /// later slots it contains or that begin exactly at its end, and moves the start of partly
        /// overlapping slots up to its end. Example: 9:00–10:00, 9:15–9:45 and 10:00–11:00 become
        /// one slot, 9:00–11:00. Likewise 9:00–10:00 and 9:30–10:30 become 9:00–10:00 and
        /// 10:00–10:30. The TimeSlot objects passed in are changed in place.
        /// </summary>
        private static List<TimeSlot> MergeTimeSlots(IEnumerable<TimeSlot> result)
        {
            var timeSlots = new List<TimeSlot>();

            foreach (var group in result.GroupBy(ts => $"{ts.ClinicianID}_{ts.ClinicID}_{ts.TreatmentID}_{ts.ResourceId}"))
            {
                var currentTimeSlots = group
                    .OrderBy(ts => ts.Start)
                    .ThenByDescending(ts => ts.End)
                    .ToList();

                // The flags are indexed by position in the sorted group. Sizing the array by the
                // count of the whole input always leaves enough room.
                var merged = new bool[result.Count()];

                for (int i = 0; i < currentTimeSlots.Count; i++)
                {
                    for (int j = i + 1; j < currentTimeSlots.Count; j++)
                    {
                        // Because the group is sorted by start, the scan can stop at the first
                        // slot that begins after the current end.
                        if (currentTimeSlots[j].Start > currentTimeSlots[i].End)
                        {
                            break;
                        }

                        if (currentTimeSlots[j].Start >= currentTimeSlots[i].Start && currentTimeSlots[j].End <= currentTimeSlots[i].End)
                        {
                            merged[j] = true;
                        }
                        else if (currentTimeSlots[j].Start == currentTimeSlots[i].End && currentTimeSlots[j].ResourceId == currentTimeSlots[i].ResourceId)
                        {
                            // The extended end is used for the rest of this inner loop, so a chain
                            // of touching slots collapses into one.
                            currentTimeSlots[i].End = currentTimeSlots[j].End;
                            merged[j] = true;
                        }
                        else
                        {
                            // A partly overlapping slot is kept but trimmed so that it starts
                            // where the current slot ends.
                            currentTimeSlots[j].Start = currentTimeSlots[i].End;
                        }
                    }

                    // A slot absorbed by an earlier one is skipped; a slot that was only trimmed
                    // is still added.
                    if (!merged[i])
                    {
                        timeSlots.Add(currentTimeSlots[i]);
                    }
                }
            }

            return timeSlots;
        }

        /// <summary>
        /// Searches using the booking's own start and end as the window and its resource as the
        /// filter.
        /// </summary>
        internal IEnumerable<TimeSlot> GetTimeSlots(TimeSlot bookingTimeSlot)
        {
            var specification = new BookingSelectionSpecification
            {
                ClinicID = bookingTimeSlot.ClinicID,
                ClinicianID = bookingTimeSlot.ClinicianID,
                TreatmentID = bookingTimeSlot.TreatmentID,
            };

            return GetFreeTimeSlots(specification, bookingTimeSlot.Start, bookingTimeSlot.End, bookingTimeSlot.ResourceId);
        }

        /// <summary>
        /// Unlike the other overload, this one passes the dates on unchanged. It does not drop
        /// slots that end before the start or slots of zero length. RallavikDatabaseID comes from
        /// the specification.
        /// </summary>
        public IEnumerable<TimeSlot> GetFreeTimeSlots(BookingSelectionSpecification specification, DateTime searchStartDate, DateTime searchEndDate, int resourceId)
        {
            var timeSlots = new List<TimeSlot>();

            using (var transactionScope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                // ClinicID and ClinicianID must be set, because .Value on a null throws
                // InvalidOperationException.
                var clinicId = specification.ClinicID.Value;
                // A null or non-positive TreatmentID sends no treatment filter to the DAC.
                var treatmentId = specification.TreatmentID > 0 ? new List<int> { specification.TreatmentID.Value } : null;

                var freeBookingDac = new FreeBookingDAC(ConnectionString);
                var rallavikDatabaseDac = new RallavikDatabaseDAC(ConnectionString);

                var result = freeBookingDac.GetFreeWorkPeriodsLegacy(searchStartDate, searchEndDate, clinicId, specification.ClinicianID.Value, null, treatmentId);

                timeSlots.AddRange(result.Tables["FreeTimes"].Rows.Cast<DataRow>().Select(timeSlot => new TimeSlot
                {
                    Start = timeSlot.Field<DateTime>("PeriodStart"),
                    End = timeSlot.Field<DateTime>("PeriodEnd"),
                    ClinicID = timeSlot.Field<int>("BusinessID"),
                    RallavikDatabaseID = specification.RallavikDatabaseID,
                    ResourceId = timeSlot.Field<int>("ResourceID"),
                    ClinicianID = specification.ClinicianID.Value,
                    TreatmentID = timeSlot.Field<int>("BookingModelID"),
                    AllowAllReschedule = timeSlot.Field<bool>("AllowAllReschedule"),
                }));

                // A resourceId of zero or less keeps every resource. Otherwise only that
                // resource's slots are merged and returned.
                var list = resourceId > 0 ? MergeTimeSlots(timeSlots.Where(t => t.ResourceId == resourceId)).ToList() : MergeTimeSlots(timeSlots).ToList();

                // The scope completes only after the list is built, so a failure leaves it
                // uncompleted.
                transactionScope.Complete();

                return list;
            }
        }

        public void MarkExported(Clinician clinician, DateTime from, DateTime to)
        {
            var freeBookingDAC = new FreeBookingDAC(ConnectionString);
            freeBookingDAC.SetExported(from, to, clinician.ClinicID, clinician.ID);
        }

        public ClinicianSyncValueCollection GetClinicianSyncValues(byte[] highestTS, DateTime syncTo)
        {
            FreeBookingDAC freeBookingDAC = new FreeBookingDAC(ConnectionString);
            return freeBookingDAC.GetClinicianSyncValues(highestTS, syncTo);
        }
    }
}
