/*
 * Describes one invoice in a batch by invoice id, personal number, business, database and type,
 * and whether a subscription applies.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class InvoiceBatchItem
    {
        [DataMember(Order = 1)]
        public int InvoiceID { get; set; }

        [DataMember(Order = 2)]
        public string PersonalNumber { get; set; }

        [DataMember(Order = 3)]
        public int BusinessId { get; set; }

        [DataMember(Order = 4)]
        public Guid DatabaseId { get; set; }

        /// <summary>
        /// Computed and read-only, for example BusinessId 12 gives "12-" followed by the GUID, so
        /// the result holds several hyphens.
        /// </summary>
        public string ClinicID { get { return string.Format("{0}-{1}", BusinessId, DatabaseId.ToString()); } }


        [DataMember(Order = 5)]
        public int Type { get; set; }

        [DataMember(Order = 6)]
        public bool HasSubscription { get; set; }
    }
}
