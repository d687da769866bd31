/*
 * Drabevik contract that lists a person's bookings as BookingDTODrabevik items. It has an
 * includePastBookings flag that defaults to false.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.Drabevik.v1
{
    public interface IBookingController
    {
        IEnumerable<BookingDTODrabevik> GetBookings(PersonalIdentification personalIdentification, bool includePastBookings = false);
    }
}
