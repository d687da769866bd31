/*
 * Request that addresses a PayEx SMS by database Guid and invoice id, like GetPayExSms. Its Result
 * adds no members, so callers get back only what the base Response holds.
 */
using Rallavik.Online.OnlineBooking.Model.PayEx;
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class SetPayExSmsClick
    {
        [DataContract]
        public sealed class Command : SingleDatabaseRequest
        {
            private Command() : base() { }

            public Command(Guid databaseId, int invoiceId)
            {
                DatabaseId = databaseId;
                InvoiceId = invoiceId;
            }

            [DataMember(Order = 1)]
            public Guid DatabaseId { get; set; }

            [DataMember(Order = 2)]
            public int InvoiceId { get; set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
        }
    }
}
