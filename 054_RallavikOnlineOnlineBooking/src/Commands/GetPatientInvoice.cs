/*
 * Request and response for loading one patient invoice by id within a given database.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class GetPatientInvoiceRequest : SingleDatabaseRequest
    {
        public GetPatientInvoiceRequest()
        {
        }

        public GetPatientInvoiceRequest(int invoiceId, Guid rallavikDatabaseId) : base(rallavikDatabaseId)
        {
            InvoiceId = invoiceId;
        }

        /// <summary>
        /// IsRequired makes deserialization fail if the invoice id is missing from the message.
        /// </summary>
        [DataMember(Order = 1, IsRequired = true)]
        public int InvoiceId { get; set; }
    }

    [DataContract]
    public sealed class GetPatientInvoiceResponse : Response
    {
        [DataMember(Order = 0)]
        public PatientInvoice PatientInvoice { get; set; }
        /// <summary>
        /// Has no DataMember attribute, so data-contract serialization leaves this value out of the
        /// message.
        /// </summary>
        public Version BelsavelClientVersion { get; set; }
    }
}
