/*
 * Requests patient revenue for one year. The response defaults Items to an empty sequence, so it
 * can be enumerated without a null check unless someone sets it to null.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetPatientRevenue
    {
        public class Request : Commands.Request
        {
            public int Year { get; set; }
        }

        public class Response : Commands.Response
        {
            public IEnumerable<PatientRevenue> Items { get; set; } = Enumerable.Empty<PatientRevenue>();
        }
    }
}
