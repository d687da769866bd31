/*
 * Repository contract that loads appointment book data for the criteria used to find available
 * times.
 */
using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Features
{
    public interface IAppointmentBookRepository
    {
        AppointmentBook GetAppointmentBookingData(GetAvailableTimesCriteria criteria);
    }
}
