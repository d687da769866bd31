namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    /// <summary>
    /// Invoice type codes of the clinic database (Invoice.Type). A term invoice is code 2, as the
    /// desktop program reads it; the code of TermDefault is not in the first commit and follows it.
    /// </summary>
    public enum InvoiceTypes
    {
        TermInvoice = 2,
        TermDefault
    }
}
