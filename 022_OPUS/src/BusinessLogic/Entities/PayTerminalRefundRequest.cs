/*
 * Carries a refund amount and the journal ID it refers to.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class PayTerminalRefundRequest
    {
        public double Amount { get; set; }
        public int JournalId { get; set; }
    }
}
