/*
 * Contract for a card payment terminal. Settable properties hold its setup: assembly file and type
 * name, name, type, merchant number, IP, brand, model and computer. Further properties hold its
 * runtime data: status, state, mode, last error code, text and description, transaction result,
 * printer and display lines, Result and LatestTransaction. The operations, from CheckPayTerminal
 * to ResetState, each return a PayTerminalBase.opusPayTerminalResult.
 */
using OPUS.BusinessLogic.Attributes;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IPayTerminal
    {
        string AssemblyFile { get; set; }
        string AssemblyTypeName { get; set; }
        string TerminalName { get; set; }
        PayTerminalBase.PayTerminalTypes TerminalType { get; set; }
        string MerchantNo { get; set; }
        string TerminalIP { get; set; }
        string ExtraID { get; set; }
        string Brand { get; set; }
        string Model { get; set; }
        int ComputerID { get; set; }
        bool ManualPayment { get; set; }

        /// <summary>
        /// Status, State and Mode each use an enum nested in PayTerminalBase.
        /// </summary>
        PayTerminalBase.opusPayTerminalResult Status { get; set; }
        PayTerminalBase.PayTerminalState State { get; set; }
        PayTerminalBase.TIDMode Mode { get; set; }

        int LastErrorCode { get; set; }
        string LastErrorText { get; set; }
        string LastErrorDescription { get; set; }

        int TransactionResultCode { get; set; }
        string TransactionResultText { get; set; }


        string LastPrinterLines { get; set; }
        string LastDisplayLines { get; set; }

        int LogicalID { get; set; }
        Result Result { get; set; }
        LatestTransaction LatestTransaction { get; set; }

        /// <summary>
        /// All eight methods here carry PTMethod(false).
        /// </summary>
        [PTMethod(false)]
        PayTerminalBase.opusPayTerminalResult CheckPayTerminal();
        [PTMethod(false)]
        PayTerminalBase.opusPayTerminalResult Open();
        [PTMethod(false)]
        PayTerminalBase.opusPayTerminalResult Purchase(PayTerminalPurchaseRequest request);
        /// <summary>
        /// Reversal takes a bare double amount, while Purchase and ReturnOfGoods take request
        /// objects.
        /// </summary>
        [PTMethod(false)]
        PayTerminalBase.opusPayTerminalResult Reversal(double dAmount);
        [PTMethod(false)]
        PayTerminalBase.opusPayTerminalResult ReturnOfGoods(PayTerminalRefundRequest request);
        [PTMethod(false)]
        PayTerminalBase.opusPayTerminalResult Close();
        [PTMethod(false)]
        PayTerminalBase.opusPayTerminalResult ResetState();
        /// <summary>
        /// Unlike the other operations, TransactionApproved returns a bool instead of an
        /// opusPayTerminalResult.
        /// </summary>
        [PTMethod(false)]
        bool TransactionApproved();


    }
}
