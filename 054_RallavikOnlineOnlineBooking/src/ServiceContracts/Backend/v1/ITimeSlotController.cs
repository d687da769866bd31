/*
 * Backend time slot contract with three calls: post slots in bulk, fetch the slots for one
 * database, clinician and clinic, and apply a TimeSlotDiff.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface ITimeSlotController
    {
        void PostTimeSlots(IEnumerable<TimeSlot> timeslots);

        TimeSlot[] GetTimeSlots(Guid opusdatabaseID, int clinicianID, int clinicID);

        void PutTimeSlots(TimeSlotDiff timeslotDiff);
    }
}
