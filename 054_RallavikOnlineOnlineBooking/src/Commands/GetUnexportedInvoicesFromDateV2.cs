/*
 * Request holding a start date and a subscription filter, answered by a sequence of invoice batch
 * items that is null unless assigned.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetUnexportedInvoicesFromDateV2
    {
        public class Request : Commands.Request
        {
            public DateTime FromDate { get; set; }
            public SubscriptionFilter SubscriptionFilter { get; set; }
        }

        public class Response : Commands.Response
        {
            public IEnumerable<InvoiceBatchItem> UnexportedInvoices { get; set; }
        }
    }
}
