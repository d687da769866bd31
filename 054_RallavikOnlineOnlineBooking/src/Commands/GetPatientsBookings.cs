/*
 * Asks for patient bookings between two dates and returns them, with Items starting as an empty
 * sequence. Nothing here checks that FromDate comes before ToDate.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetPatientsBookings
    {
        public class Request : Commands.Request
        {
            public DateTime FromDate { get; set; }

            public DateTime ToDate { get; set; }
        }

        public class Response : Commands.Response
        {
            public IEnumerable<PatientBooking> Items { get; set; } = Enumerable.Empty<PatientBooking>();
        }
    }
}
