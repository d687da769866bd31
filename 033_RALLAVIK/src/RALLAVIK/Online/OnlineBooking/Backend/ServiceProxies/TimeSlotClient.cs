/*
 * Reads a clinician's time slots, and sends new slots or a diff of slot changes, through the
 * authenticated web API under the TimeSlot route.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class TimeSlotClient : AuthenticatedWebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public TimeSlotClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }

        public TimeSlot[] GetClinicianTimeSlots(Clinician clinician)
        {
            // The query carries the clinician's database, clinician and clinic ids, concatenated
            // unescaped. With database D, clinician 7 and clinic 3, it gives
            // TimeSlot?opusdatabaseID=D&clinicianID=7&clinicID=3.
            return Get<TimeSlot[]>("TimeSlot?opusdatabaseID=" + clinician.RallavikDatabaseID + "&clinicianID=" + clinician.ID + "&clinicID=" + clinician.ClinicID);
        }

        public void AddTimeSlots(IEnumerable<TimeSlot> timeslots)
        {
            // The whole sequence is the POST body, so all slots go in a single request.
            Post("TimeSlot", timeslots);
        }

        public void UpdateTimeSlots(TimeSlotDiff timeslotDiff)
        {
            Put("TimeSlot", timeslotDiff);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
