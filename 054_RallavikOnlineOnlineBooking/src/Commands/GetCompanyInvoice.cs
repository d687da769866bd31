/*
 * Request and response for fetching one company invoice by its id within a given database.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetCompanyInvoice
    {
        public class Request : SingleDatabaseRequest
        {
            public Request()
            {
            }

            public Request(int invoiceId, System.Guid rallavikDatabaseId) : base(rallavikDatabaseId)
            {
                InvoiceId = invoiceId;
            }

            /// <summary>
            /// IsRequired makes data-contract deserialization fail when InvoiceId is missing from
            /// the message, instead of quietly leaving it at 0.
            /// </summary>
            [DataMember(Order = 1, IsRequired = true)]
            public int InvoiceId { get; set; }
        }

        public class Response : Commands.Response
        {
            [DataMember(Order = 0)]
            public CompanyInvoice CompanyInvoice { get; set; }
        }
    }
}
