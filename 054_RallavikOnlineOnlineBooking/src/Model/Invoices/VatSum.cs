/*
 * Totals for one VAT rate: amount excluding VAT, amount including VAT, and the VAT itself.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class VatSum
    {
        public int Rate { get; set; }
        public decimal AmountExVat { get; set; }
        public decimal AmountIncVat { get; set; }
        public decimal Vat { get; set; }
    }
}
