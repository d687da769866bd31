using OPUS.BusinessLogic.Entities;

namespace WrapperVerifone
{
    /// <summary>
    /// The values that force the terminal component to reopen when either one changes.
    /// </summary>
    internal struct TerminalConfig
    {
        public string TerminalIP;
        public bool MultiMode;

    }

    // Mode types for transactions
    internal enum TransactionMode : short
    {
        /// <summary>
        /// Values 48 and 49 are the ASCII character codes the component expects.
        /// </summary>
        Normal = 48,
        Req_prev = 49, // Verifone: Trn_req_prev
    }

    internal enum TransactionType : short
    {
        None = 0,       // Verifone: Trn_none
        Purchase = 48,  // Verifone: Trn_purchase
        ReturnOfGoods = 49,    // Verifone: Trn_return_cr  
        Reversal = 50,   // Verifone: Trn_return_db      
        Cashback = 51,     // Verifone: Trn_cashback
        Deposit = 56,  // Verifone: Trn_deposit
        WithDrawal = 57, // Verifone: Trn_withdrawal
        Loyalty = 115,
    }
}
