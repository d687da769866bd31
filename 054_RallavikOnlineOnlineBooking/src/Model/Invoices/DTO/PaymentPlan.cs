/*
 * Describes a payment plan's fee, interest, monthly date and payment counts, and lists its
 * PartialInvoice payments.
 */
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model.Invoices.DTO
{
    public class PaymentPlan
    {
        public decimal PartialInvoiceFee { get; set; }

        public int InterestRate { get; set; }
        
        public int MonthlyPaymentDate { get; set; }
        
        public int NumberOfPayments { get; set; }
        
        public int YearlyPayments { get; set; }

        /// <summary>
        /// Has no default, so it is null until assigned.
        /// </summary>
        public IEnumerable<PartialInvoice> Payments { get; set; }
    }
}
