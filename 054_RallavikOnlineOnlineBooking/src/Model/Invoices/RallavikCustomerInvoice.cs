/*
 * Extends Invoice with a double original amount, account number, customer, deviating recipient,
 * partial-invoice data and an EHF reference. It also overrides the formatted number for partial
 * invoices.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    [DataContract]
    public class RallavikCustomerInvoice : Invoice
    {
        [DataMember(Order = 1)]
        public double OriginalAmount { get; set; }

        [DataMember(Order = 2)]
        public string AccountNumber { get; set; }

        [DataMember(Order = 3)]
        public RallavikCustomer Customer { get; set; }

        [DataMember(Order = 4)]
        public CompanyV2 DeviatingRecipient { get; set; }

        private string PaymentPlanPrefix(bool isPlannedPaymentPlan)
        {
            if (isPlannedPaymentPlan)
            {
                return "BP";
            }
            return "B";
        }

        [DataMember(Order = 5)]
        public int? PartialInvoiceNumber { get; set; }

        [DataMember(Order = 6)]
        public bool PartOfPlannedPaymentPlan { get; set; }

        [DataMember(Order = 7)]
        public string EHFReference { get; set; }


        /// <summary>
        /// Without a partial number the base format is used. Otherwise, for Number 1001 and partial
        /// number 2, the result is "BP-1001-2" inside a planned payment plan and "B-1001-2" outside
        /// one.
        /// </summary>
        public override string FormattedInvoiceNumber
        {
            get
            {
                if (PartialInvoiceNumber == null)
                {
                    return base.FormattedInvoiceNumber;
                }
                return string.Format("{0}-{1}-{2}", PaymentPlanPrefix(PartOfPlannedPaymentPlan), Number, PartialInvoiceNumber.Value);
            }
        }
    }
}
