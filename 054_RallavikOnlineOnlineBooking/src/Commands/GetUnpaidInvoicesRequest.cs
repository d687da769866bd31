/*
 * Pairs a request that has no members with a response that lists unpaid invoices.
 */
using Rallavik.Online.Infrastructure.Messaging;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetUnpaidInvoicesRequest : Request
    {
    }

    public class GetUnpaidInvoicesResponse : Response
    {
        public IEnumerable<Invoice> Invoices { get; set; }
    }
}
