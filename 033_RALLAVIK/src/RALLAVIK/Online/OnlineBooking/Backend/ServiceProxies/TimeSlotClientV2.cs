/*
 * Reads a clinician's available time slots as batches, and sends slot updates, through the
 * authenticated web API under the TimeSlots route.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;


namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public class TimeSlotClientV2 : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        protected override ILog Logger
        {
            get { return _logger; }
        }

        public TimeSlotClientV2(Uri serviceUri, string securityToken) : base(serviceUri, securityToken) { }


        public void UpdateTimeSlots(TimeSlotDiffV2 timeslotDiff)
        {
            // The diff is wrapped in an anonymous object, so the body has a single member named
            // timeslotDiff instead of the diff's own fields at the top level.
            Put("TimeSlots", new { timeslotDiff });
        }

        public AvailableTimeslotBatch[] GetClinicianTimeSlots(Clinician clinician)
        {
            // Uses the same three ids as the TimeSlot query, in the same order, but against the
            // TimeSlots route.
            string endpoint =
                "TimeSlots?opusdatabaseID=" + clinician.RallavikDatabaseID.ToString() +
                "&clinicianID=" + clinician.ID.ToString() +
                "&clinicID=" + clinician.ClinicID.ToString();
            var batches = Get<AvailableTimeslotBatch[]>(endpoint);

            return batches;
        }
    }
}
