/*
 * Searches treated bookings by criteria and returns the results. Both sides are data contracts
 * with one ordered member each, and the result sequence is null unless assigned.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetTreatedBookings
    {
        [DataContract]
        public class Request : Commands.Request
        {
            [DataMember(Order = 1)]
            public BookingSearchCriteria Criteria { get; set; }
        }

        [DataContract]
        public class Result : Response
        {
            [DataMember(Order = 1)]
            public IEnumerable<BookingSearchResult> Results { get; set; }
        }
    }
}
