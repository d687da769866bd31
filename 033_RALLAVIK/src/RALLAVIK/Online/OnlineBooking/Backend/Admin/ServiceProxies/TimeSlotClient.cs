/*
 * Reads, adds and updates time slots over the TimeSlot route with a token-authenticated client.
 * Reads are scoped to one clinician by database, clinician and clinic IDs in the query, and
 * updates are sent as a TimeSlotDiff.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure.Exceptions;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class TimeSlotClient : WebApiClientBase
    {
        private readonly static ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public TimeSlotClient(Uri pServiceUri, string pSecurityToken)
            : base(pServiceUri, pSecurityToken)
        {
        }

        public TimeSlot[] GetClinicianTimeSlots(Clinician clinician)
        {
            // Each ID is appended through its ToString; a null clinician throws
            // NullReferenceException before any request is made.
            return Get<TimeSlot[]>("TimeSlot?opusdatabaseID=" + clinician.OpusDatabaseID + "&clinicianID=" + clinician.ID + "&clinicID=" + clinician.ClinicID);
        }

        public void AddTimeSlots(IEnumerable<TimeSlot> timeslots)
        {
            // All slots travel as one JSON array in a single POST.
            Post<IEnumerable<TimeSlot>>("TimeSlot", timeslots);
        }

        public void UpdateTimeSlots(TimeSlotDiff timeslotDiff)
        {
            Put<TimeSlotDiff>("TimeSlot", timeslotDiff);
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
