/*
 * Version 2 booking contract to add, list, cancel and reschedule bookings. Add, Cancel and
 * Reschedule take notifyPatient, which defaults to false. List takes includePastBookings, which
 * also defaults to false.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.v2
{
    public interface IBookingController
    {
        int Add(BookingDTO booking, bool notifyPatient = false);
        IEnumerable<BookingDTO> List(PersonalIdentification personalIdentification, bool includePastBookings = false);
        int Cancel(int bookingID, string clinicID, PatientDTO patient, bool notifyPatient = false);
        int Reschedule(RescheduleDTO original, bool notifyPatient = false);
    }
}
