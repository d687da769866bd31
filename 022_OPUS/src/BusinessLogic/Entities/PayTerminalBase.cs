/*
 * Holds the settings and last-known state of a payment terminal as plain fields behind get/set
 * properties, together with the enums that give those values their meaning. It also defines a
 * small type carrying the inputs of one card purchase. No member here talks to a terminal: other
 * code writes results, error texts and display or printer output into these properties and reads
 * them back. Whatever was assigned last is what the next reader sees, and nothing here checks or
 * clears a value between transactions.
 */
using System;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Declares no abstract members, so a derived class inherits storage only. A new instance
    /// starts with null strings, zero numbers and each enum at its zero member, so Status reads
    /// Success and State reads Closed before anything is assigned.
    /// </summary>
    public abstract class PayTerminalBase
    {
        /// <summary>
        /// Values for Result.RejectedTransaction (the wrappers reset it to 0,
        /// so 0 is the approved state).
        /// </summary>
        public enum RejectedTransactionEnum
        {
            Godkjent = 0,
            PaymentFailed = 1
        }

        /// <summary>
        /// Values for Result.AuthorizationNeeded (the wrappers reset it to 0: no code needed).
        /// </summary>
        public enum AuthNeedEnum
        {
            NoCodeNeeded = 0,
            AuthCodeNeeded = 1
        }

        private string _assemblyFile;
        private string _typeName;
        private string _name;
        private PayTerminalTypes _termType;
        private string _merchantNo;
        private string _terminalIP;
        private string _extraID;
        private string _brand;
        private string _model;
        private int _computerID;
        private bool _manualPayment;
        private int _logicalID;
        private opusPayTerminalResult _status;
        private PayTerminalState _state;
        private TIDMode _mode;
        private int _lastErrorCode;
        private string _lastErrorText;
        private string _lastErrorDescription;
        private int _transactionResultCode;
        private string _transactionResultText;

        /// <summary>
        /// These two start as empty text, so reading them before any terminal output has been
        /// stored gives no null, unlike the other string properties.
        /// </summary>
        private string _lastPrinterLines = "";
        private string _lastDisplayLines = "";

        /// <summary>
        /// Each instance builds its own Result here and its own LatestTransaction below, so both
        /// properties are non-null until a caller assigns something else through their setters.
        /// </summary>
        private Result _Result = new Result();

        private LatestTransaction _latestTransaction = new LatestTransaction();

        /// <summary>
        /// Opened and its alias share the value 1, so comparing State against either name gives the
        /// same answer. Turning that value back into a name, as ToString does, may return either
        /// one.
        /// </summary>
        public enum PayTerminalState
        {
            Closed = 0,
            Opened = 1,
            // 007's Service asks whether the terminal is connected under this name: an opened terminal.
            opusPayTerminal_ConnectedConcrete = Opened
        }

        /// <summary>
        /// No member has an explicit number, so they count up from ptNone at 0 to ptSwedbankPay at
        /// 9. Inserting a member anywhere but the end renumbers every member after it.
        /// </summary>
        public enum PayTerminalTypes
        {
            ptNone,
            ptPosPay,
            ptSpectra,
            ptBBS,
            ptStralfors,
            ptPoint,
            ptVerifone,
            ptBelrirex,
            ptWorldline,
            ptSwedbankPay
        }

        public enum TIDMode
        {
            Single,
            Multi
        }

        /// <summary>
        /// Success and its alias share the value 0, which is also the default, so a terminal whose
        /// Status was never assigned already compares equal to both.
        /// </summary>
        public enum opusPayTerminalResult
        {
            Success,
            Failure,
            // 007's Service reads the successful result under this name.
            opusPayResult_Successful = Success
        }



        /// <summary>
        /// Leaves every field at its default, including a null TerminalName.
        /// </summary>
        public PayTerminalBase()
        {

        }

        /// <summary>
        /// Sets only the name; type, addresses, identifiers and mode must still be assigned through
        /// the properties.
        /// </summary>
        public PayTerminalBase(string name)
        {
            this._name = name;
        }

        public string AssemblyFile { get => _assemblyFile; set => _assemblyFile = value; }

        public string AssemblyTypeName { get => _typeName; set => _typeName = value; }

        public string TerminalName { get => _name; set => _name = value; }
        public PayTerminalTypes TerminalType { get => _termType; set => _termType = value; }
        public string MerchantNo { get => _merchantNo; set => _merchantNo = value; }
        public string TerminalIP { get => _terminalIP; set => _terminalIP = value; }
        public string ExtraID { get => _extraID; set => _extraID = value; }
        public string Brand { get => _brand; set => _brand = value; }
        public string Model { get => _model; set => _model = value; }
        public int ComputerID { get { return _computerID; } set { _computerID = value; } }
        public bool ManualPayment { get => _manualPayment; set => _manualPayment = value; }
        public int LogicalID
        {
            get
            {
                return _logicalID;
            }
            set
            {
                _logicalID = value;
            }
        }

        public opusPayTerminalResult Status { get => _status; set => _status = value; }
        public PayTerminalState State { get => _state; set => _state = value; }
        public TIDMode Mode { get => _mode; set => _mode = value; }

        public int LastErrorCode { get => _lastErrorCode; set => _lastErrorCode = value; }

        public string LastErrorText { get => _lastErrorText; set => _lastErrorText = value; }

        public string LastErrorDescription { get => _lastErrorDescription; set => _lastErrorDescription = value; }

        public int TransactionResultCode { get => _transactionResultCode; set => _transactionResultCode = value; }

        public string TransactionResultText { get => _transactionResultText; set => _transactionResultText = value; }

        public string LastPrinterLines { get => _lastPrinterLines; set => _lastPrinterLines = value; }

        public string LastDisplayLines { get => _lastDisplayLines; set => _lastDisplayLines = value; }

        public Result Result { get => this._Result; set => this._Result = value; }

        public LatestTransaction LatestTransaction { get => this._latestTransaction; set => this._latestTransaction = value; }

    }

    /// <summary>
    /// Carries the inputs of one card purchase. Amount is a double, so a fractional amount is held
    /// as a binary approximation, and CardNumber and ExpirationDate are kept as text in whatever
    /// format the caller supplies.
    /// </summary>
    public class PayTerminalPurchaseRequest
    {
        public double Amount { get; set; }
        public int JournalId { get; set; }
        public string CardNumber { get; set; }
        public string ExpirationDate { get; set; }
        public int ActorId { get; set; }
    }
}
