namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess
{
    public enum MedaxessBookingReceiptType
    {
        /// <summary>
        /// Unknown is the default value, 0.
        /// </summary>
        Unknown,
        ReservationReceipt,			// Receipt of reservation
        ExportReceipt,				// Receipt of export
        WithdrawalReceipt,			// Receipt of withdrawal
        CancellationReceipt			// Receipt of cancellation
    }
}
