/*
 * Repository contract that searches bookings by criteria and returns the matching search results.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IBookingListRepository
    {
        IEnumerable<BookingSearchResult> ListBookings(BookingSearchCriteria criteria);
    }
}
