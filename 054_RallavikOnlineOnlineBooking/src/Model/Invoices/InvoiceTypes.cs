namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    /// <summary>
    /// Invoice type codes of the clinic database (Invoice.Type). A term invoice is code 2, as the
    /// desktop program reads it; no file gives the code of TermDefault, which follows it.
    /// </summary>
    public enum InvoiceTypes
    {
        TermInvoice = 2,
        TermDefault
    }
}
