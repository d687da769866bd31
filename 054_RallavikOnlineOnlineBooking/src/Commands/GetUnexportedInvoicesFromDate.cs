/*
 * Groups a request and a response for unexported invoices from a start date, with a subscription
 * filter. The nested types are named Request and Response, so they reach the shared base types by
 * qualified name.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetUnexportedInvoicesFromDate
    {
        public GetUnexportedInvoicesFromDate()
        {
        }

        /// <summary>
        /// Commands.Request is needed because the bare name Request would resolve to this nested
        /// class itself.
        /// </summary>
        public class Request : Commands.Request
        {
            public DateTime FromDate { get; set; }
            public SubscriptionFilter SubscriptionFilter { get; set; }
            public Request() : base()
            {
            }
        }

        public class Response : Commands.Response
        {
            public IEnumerable<Invoice> UnexportedInvoices { get; set; }

            public Response() : base()
            {
            }
        }
    }
}
