namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    /// <summary>
    /// Only BelsavelApi is explicit; the rest number up from 1 by position, so inserting or reordering
    /// members shifts their values.
    /// </summary>
    public enum ExportFormat
    {
        BelsavelApi = 0,
        OpusDefault,
        InkassoDirekt,
        CrediCare,
        Colloseum,
        XML
    }
}
