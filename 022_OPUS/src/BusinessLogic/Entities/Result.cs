/*
 * Holds the outcome of one payment-terminal transaction as plain get/set properties with no
 * validation, so any field may be null or zero. PayTerminal.Result() and LatestTransaction.Result
 * return the wrapped terminal's instance. PayTerminal.Purchase reads CardIssuerID from it to look
 * up the issuer's company and receipt text.
 */
using System;

namespace OPUS.BusinessLogic.Entities
{
    public class Result
    {
        private String _transactionID;
        private String _cardExpiryDate;
        private String _maskedCardNumber;
        private String _lastDisplayMessage;
        private String _lastPrintedMessage;
        private int _rejectedTransaction;
        private int _reversedTransaction;
        private String _terminalID;
        private int _cardIssuerID;
        private String _cardIssuerName;
        private int _verificationMethod;
        private String _customerReceipt;
        private String _shopReceipt;
        private int _authorizationNeeded;
        private int _controlNo;
        private String _authorizationCode;

        public String TransactionID { get { return _transactionID; } set { _transactionID = value; } }
        public String CardExpiryDate { get { return _cardExpiryDate; } set { _cardExpiryDate = value; } }
        public String MaskedCardNumber { get { return _maskedCardNumber; } set { _maskedCardNumber = value; } }
        public String LastDisplayMessage { get { return _lastDisplayMessage; } set { _lastDisplayMessage = value; } }
        public String LastPrintedMessage { get { return _lastPrintedMessage; } set { _lastPrintedMessage = value; } }
        /// <summary>
        /// Rejection and reversal are stored as ints, and this class gives their values no meaning.
        /// </summary>
        public int RejectedTransaction { get { return _rejectedTransaction; } set { _rejectedTransaction = value; } }
        public int ReversedTransaction { get { return _reversedTransaction; } set { _reversedTransaction = value; } }
        public String TerminalID { get { return _terminalID; } set { _terminalID = value; } }
        public int ControlNo { get { return _controlNo; } set { _controlNo = value; } }
        /// <summary>
        /// PayTerminal maps IDs 1 to 36 to issuer strings; 0 or any other value leaves the strings
        /// stored earlier.
        /// </summary>
        public int CardIssuerID { get { return _cardIssuerID; } set { _cardIssuerID = value; } }
        public String CardIssuerName { get { return _cardIssuerName; } set { _cardIssuerName = value; } }
        public int VerificationMethod { get { return _verificationMethod; } set { _verificationMethod = value; } }
        /// <summary>
        /// Receipt texts are stored as given; nothing here splits or formats them.
        /// </summary>
        public String CustomerReceipt { get { return _customerReceipt; } set { _customerReceipt = value; } }
        public String ShopReceipt { get { return _shopReceipt; } set { _shopReceipt = value; } }
        public int AuthorizationNeeded { get { return _authorizationNeeded; } set { _authorizationNeeded = value; } }
        public String AuthorizationCode { get { return _authorizationCode; } set { _authorizationCode = value; } }
    }
}
