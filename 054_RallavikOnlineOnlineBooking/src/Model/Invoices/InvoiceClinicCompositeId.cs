/*
 * Pairs an invoice id with a clinic id and converts between the pair and the text form
 * "invoiceId-clinicId".
 */
using System;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class InvoiceClinicCompositeId
    {
        private const string DelimiterSign = "-";

        public InvoiceClinicCompositeId(int invoiceId, string clinicId)
        {
            InvoiceId = invoiceId;
            ClinicId = clinicId;
        }

        public int InvoiceId { get; set; }
        public string ClinicId { get; set; }

        public override string ToString()
        {
            return $"{InvoiceId}-{ClinicId}";
        }

        /// <summary>
        /// Splits at the first hyphen, so "42-7-abc" gives InvoiceId 42 and ClinicId "7-abc". A
        /// missing, leading or trailing hyphen throws FormatException, a prefix that is not an
        /// integer makes int.Parse throw, and null input throws on IndexOf.
        /// </summary>
        public static InvoiceClinicCompositeId Parse(string invoiceCompositeId)
        {
            var deliminator = invoiceCompositeId.IndexOf(DelimiterSign);

            if (deliminator.IsOneOf(-1, 0, invoiceCompositeId.Length - 1))
            {
                throw new FormatException(invoiceCompositeId);
            }

            var invoiceId = int.Parse(invoiceCompositeId.Substring(0, deliminator));
            var clinicId = invoiceCompositeId.Substring(deliminator + 1);
            return new InvoiceClinicCompositeId(invoiceId, clinicId);
        }
    }
}
