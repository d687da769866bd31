/*
 * Declares the free-time contract: two overloads that give the free TimeSlot values between a
 * search start and end date, one for a clinician in a given database and one for a booking
 * specification and resource id. It also declares marking a clinician's range as exported and
 * reading clinician sync values.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Transactions;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The FreeBookingController members the services call.
    /// </summary>
    public interface IFreeBookingController
    {
        IEnumerable<TimeSlot> GetFreeTimeSlots(RallavikDatabase database, Clinician clinician, DateTime searchStartDate, DateTime searchEndDate);
        IEnumerable<TimeSlot> GetFreeTimeSlots(BookingSelectionSpecification specification, DateTime searchStartDate, DateTime searchEndDate, int resourceId);
        /// <summary>
        /// Returns void, so a failure can reach the caller only as an exception.
        /// </summary>
        void MarkExported(Clinician clinician, DateTime from, DateTime to);
        ClinicianSyncValueCollection GetClinicianSyncValues(byte[] highestTS, DateTime syncTo);
    }
}
