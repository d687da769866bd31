namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    /// <summary>
    /// Journal row item codes of the clinic database (the record entry type of an invoiced row), with
    /// the names the invoice rules read. No file gives the numeric codes; these
    /// members take the compiler's numbering until the codes are known.
    /// </summary>
    public enum JournalRowItemCode : short
    {
        Creditcard,
        AmountConsumed,
        WriteOff,
        DiscountItem,
        WriteOffSelfPaid,
        WriteOffQualityAssurance,
        WriteOffCourtesy,
        IIOptout,
        IAdditionalNotification
    }
}
