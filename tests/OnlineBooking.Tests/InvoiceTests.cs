/*
 * Fills an invoice with items at two VAT rates plus a write-off, then checks the VAT per rate and
 * the patient's share.
 */
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The sums of an invoice: VAT per rate and the patient's share.
    /// </summary>
    public class InvoiceTests
    {
        [Fact]
        public void An_invoice_sums_VAT_per_rate_and_a_write_off_adds_no_VAT_to_the_patients_share()
        {
            var invoice = new Invoice();
            invoice.InvoicedItems.Add(new InvoicedItem { Amount = 1000m, VatRate = 12 });
            invoice.InvoicedItems.Add(new InvoicedItem { Amount = 400m, VatRate = 25 });
            invoice.InvoicedItems.Add(new InvoicedItem { Amount = -200m, VatRate = 25, RecordEntryType = (short)JournalRowItemCode.WriteOff });

#pragma warning disable 618
            // 12 % of 1000 gives 120. Vat1 and Vat2 are obsolete members, which is why warning 618
            // is disabled.
            Assert.Equal(120m, invoice.Vat1);
            // 25 % of 400 gives 100; the −200 write-off at 25 % is not taxed, or this would be 50.
            Assert.Equal(100m, invoice.Vat2);
#pragma warning restore 618
            // 1000 + 120 and 400 + 100, then the write-off's −200 added without VAT, gives 1420.
            Assert.Equal(1120m + 500m - 200m, invoice.TotalPatientShare);
        }
    }
}
