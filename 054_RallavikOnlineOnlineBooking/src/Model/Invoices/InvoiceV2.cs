/*
 * Extends Invoice with a receiver type, patients, a customer and an optional payment plan id.
 * Patients defaults to an empty sequence and Customer to a new instance, so neither is null unless
 * assigned.
 */
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    [DataContract]
    public class InvoiceV2 : Invoice
    {
        [DataMember(Order = 19)]
        public string ReceiverType { get; set; }

        [DataMember(Order = 20)]
        public IEnumerable<PatientV3> Patients { get; set; } = Enumerable.Empty<PatientV3>();

        [DataMember(Order = 21)]
        public Customer Customer { get; set; } = new();

        [DataMember(Order = 22)]
        public int? PaymentPlanId { get; set; }
    }
}
