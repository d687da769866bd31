/*
 * Public contract for time slot queries, either as a month calendar or as slots from a start time
 * for one treatment. Clinic, clinician and delay filters are optional and default to null, and the
 * calendar also takes an optional treatment.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.v1
{
    public interface ITimeSlotController
    {
        IEnumerable<TimeSlotDTO> GetCalendar(int year, int month, string clinicID = null, int? clinicianID = null, int? treatmentID = null, int? delay = null);
        IEnumerable<TimeSlotDTO> GetTimeSlots(DateTime startingFromDateTime, int treatmentID, string clinicID = null, int? clinicianID = null, int? delay = null);
    }
}
