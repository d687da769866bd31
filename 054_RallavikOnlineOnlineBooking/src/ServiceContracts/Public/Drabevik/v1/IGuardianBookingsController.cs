/*
 * Drabevik contract that lists bookings of patients tied to a guardian's identification. Unlike
 * GetBookings, includePastBookings has no default here.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.Drabevik.v1
{
    public interface IGuardianBookingsController
    {
        IEnumerable<BookingDTODrabevik> GetGuardianPatientBookings(PersonalIdentification guardianSSN, bool includePastBookings);
    }
}
