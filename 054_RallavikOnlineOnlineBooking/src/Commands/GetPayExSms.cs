/*
 * Request and reply for fetching one PayEx SMS record. Command picks it by database Guid and
 * invoice id, and Result returns the matching PayExSms, both as data contracts.
 */
using Rallavik.Online.OnlineBooking.Model.PayEx;
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetPayExSms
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

            /// <summary>
            /// The Order values fix where each member sits when the contract is serialized.
            /// </summary>
            [DataMember(Order = 1)]
            public Guid DatabaseId { get; set; }

            [DataMember(Order = 2)]
            public int InvoiceId { get; set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
            [DataMember(Order = 1)]
            public PayExSms PayExSms { get; set; }
        }
    }
}
