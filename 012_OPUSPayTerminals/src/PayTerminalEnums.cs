namespace OPUS.PayTerminals
{
    /// <summary>
    /// Journal codes the wrappers compare against Journal.Kode. Payment is the card payment row
    /// (2100) that a completed terminal transaction leaves in the journal.
    /// </summary>
    public enum JournalCodes
    {
        Payment = 2100
    }

    /// <summary>
    /// Values of Result.VerificationMethod: 1 marks a receipt that the cardholder signed, as the
    /// other wrappers set it.
    /// </summary>
    public enum PayTerminalVerificationMethods
    {
        Signature = 1
    }
}
