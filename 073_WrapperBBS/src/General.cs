/*
 * Shared definitions for the terminal wrapper: the integer result codes that the local-mode
 * handler compares against the event result, and the purchase or return choice handed to the
 * progress form.
 */
using BBS.BAXI;
using System.Windows.Forms;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Entities;

namespace WrapperBBS
{
    public enum AttemptedOperation
    {
        None,
        Open,
        CancelCurrentTransaction,
        TransferAmount
    }

    public static class LocalModeResult
    {
        public const int TransactionOk = 0;
        public const int AdminTransactionOk = 1;
        public const int TransactionRejected = 2;
        public const int LoyaltyTransaction = 3;
        public const int UnknownResult = 99;
    }

    public enum PayTerminalOperation
    {
        Purchase,
        ReturnOfGoods
    }
}
