/*
 * Command and result for loading one invoice by id inside a given database.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public sealed class GetInvoice
    {
        [DataContract]
        public sealed class Command : SingleDatabaseRequest
        {
            private Command()
            {
            }

            /// <summary>
            /// The database id goes both to the base constructor and into this type's own
            /// DatabaseId, which is serialized as member 3. ClinicID is not set here and stays 0
            /// unless assigned.
            /// </summary>
            public Command(int invoiceId, Guid databaseId)
                : base(databaseId)
            {
                InvoiceId = invoiceId;
                DatabaseId = databaseId;
            }

            [DataMember(Order = 1)]
            public int InvoiceId { get; set; }

            [DataMember(Order = 2)]
            public int ClinicID { get; set; }

            [DataMember(Order = 3)]
            public Guid DatabaseId { get; set; }
        }

        [DataContract]
        public sealed class Result : Response
        {
            [DataMember(Order = 1)]
            public Invoice Invoice { get; set; }
        }
    }
}
