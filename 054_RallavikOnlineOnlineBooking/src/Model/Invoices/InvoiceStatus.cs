namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public enum InvoiceStatus
    {
        /// <summary>
        /// Negative values come before Created = 0 and should not be treated as real invoice
        /// stages.
        /// </summary>
        None = -2,
        NotHandledInOpus = -1,
        Created = 0,
        Reminder1 = 1,
        Reminder2 = 2,
        SentToCollection = 3,
        Exported = 4,
        Mixed = 5, // means that some of the payments for a specific invoice is handled by Collecting Agency and some of them may be handled on the clinic
        ManuallyPaid = 6,
        Paid = 7,
        AutoGiroCancelled = 8,
    }
}
