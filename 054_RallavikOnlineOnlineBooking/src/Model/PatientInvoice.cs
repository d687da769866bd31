/*
 * Extends Invoice with a patient, account data, an optional part number and a payment-plan flag.
 * These decide how the invoice number is shown.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class PatientInvoice : Invoice
    {
        [DataMember(Order = 23)]
        public double OriginalAmount { get; set; }

        [DataMember(Order = 24)]
        public string AccountNumber { get; set; }

        [DataMember(Order = 25)]
        public PatientV2 Patient { get; set; }

        [DataMember(Order = 26)]
        public int? PartialInvoiceNumber { get; set; }

        [DataMember(Order = 27)]
        public bool PartOfPlannedPaymentPlan { get; set; }

        [DataMember(Order = 28)]
        public string OrderReference { get; set; }

        /// <summary>
        /// Without a part number, this returns the base format. With one, it joins a prefix, Number
        /// and the part number with dashes. For example, Number 1234 and part 2 give BP-1234-2 when
        /// part of a planned payment plan, and B-1234-2 otherwise.
        /// </summary>
        public override string FormattedInvoiceNumber
        {
            get
            {
                if (!PartialInvoiceNumber.HasValue)
                {
                    return base.FormattedInvoiceNumber;
                }

                return $"{PaymentPlanPrefix(PartOfPlannedPaymentPlan)}-{Number}-{PartialInvoiceNumber.Value}";
            }
        }

        private string PaymentPlanPrefix(bool isPlannedPaymentPlan)
        {
            return isPlannedPaymentPlan ? "BP" : "B";
        }

        /// <summary>
        /// Calls PatientV2.Anonymize, which clears the patient's contact and personal fields and
        /// empties its guardians. It does nothing when Patient is null.
        /// </summary>
        public void Anonymize()
        {
            Patient?.Anonymize();
        }
    }
}
