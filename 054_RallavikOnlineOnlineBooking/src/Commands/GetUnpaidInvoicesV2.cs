/*
 * Groups a command that carries a subscription filter with a result of InvoiceBatchItem entries,
 * where GetUnpaidInvoicesResponse returns Invoice entries instead.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetUnpaidInvoicesV2
    {
        public GetUnpaidInvoicesV2()
        {
        }

        public class Command : Request
        {
            public SubscriptionFilter SubscriptionFilter { get; set; }
        }

        public class Result : Response
        {
            public IEnumerable<InvoiceBatchItem> Invoices { get; set; }
        }
    }
}
