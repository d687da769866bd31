/*
 * Plain data holder for the most recent terminal transaction, returned by
 * PayTerminal.LatestTransaction(); TerminalType is a bare int, Amount a double, and Result carries
 * the full details.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class LatestTransaction
    {
        private int _journalID;
        private int _terminalType;
        private double _amount;
        private int _paymentActorId;
        private Result _result;

        public int JournalID { get { return _journalID; } set { _journalID = value; } }
        public int TerminalType { get { return _terminalType; } set { _terminalType = value; } }
        public double Amount { get { return _amount; } set { _amount = value; } }
        public int PaymentActorId { get { return _paymentActorId; } set { _paymentActorId = value; } }
        public Result Result { get { return _result; } set { _result = value; } }
    }
}
