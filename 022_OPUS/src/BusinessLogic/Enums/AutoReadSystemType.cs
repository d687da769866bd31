// For 017's modP27: the payment-file system of a read file (InvoicePaymentFile.System); the value is the auto
// reader's PaymentFileSystem.opP27.
namespace OPUS.BusinessLogic.Enums
{
    public enum AutoReadSystemType
    {
        P27 = 9,
    }
}
