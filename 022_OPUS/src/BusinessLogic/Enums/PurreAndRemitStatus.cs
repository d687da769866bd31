// For RivrController: it writes this member into Betaling.PurreStatus to mark an invoice as exported; the sibling
// exports (PayEx, Svea Finans, Payzmart, Credicare) write 4 there for the same.
namespace OPUS.BusinessLogic.Enums
{
    public enum PurreAndRemitStatus
    {
        Exported = 4
    }
}
