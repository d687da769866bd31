/*
 * Extends Invoice with an original amount, an account number, the company billed and the patient
 * invoices referred to it, serialized at DataMember orders 23 to 27.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class CompanyInvoice : Invoice
    {
        [DataMember(Order = 23)]
        public double OriginalAmount { get; set; }

        [DataMember(Order = 24)]
        public string AccountNumber { get; set; }

        [DataMember(Order = 25)]
        public CompanyV2 Company { get; set; }

        /// <summary>
        /// Starts as an empty list on construction, but a setter can still replace it with null.
        /// </summary>
        [DataMember(Order = 26)]
        public List<PatientInvoice> ReferredPatientInvoices { get; set; } = new List<PatientInvoice>();

        [DataMember(Order = 27)]
        public string EHFReference { get; set; }
    }
}
