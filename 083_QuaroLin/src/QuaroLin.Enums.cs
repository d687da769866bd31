/*
 * Status, environment, capability, qualifier and result enumerations used across the library.
 * Every enum here except SaleCapabilitiesEnum takes implicit values from 0 in listed order, so
 * reordering names changes their numbers.
 */
using NLog;

using QuaroLin.NexoTypes;
using System.Runtime.CompilerServices;

namespace QuaroLin
{
    /// <summary>
    /// Held by ITerminalObject.CurrentStatus and passed to NewStatusEventHandler; Initialized is 0
    /// and therefore the default value.
    /// </summary>
    public enum TrmStatus
    {
        Initialized,
        Open,
        WaitForPaymentInstrument,
        CustomerKnown,
        PaymentStarted,
        CardInserted,
        CardRemoved,
        Closed
    }

    /// <summary>
    /// Same names and order as TerminalEnvironment, so the two convert by integer value without
    /// changing meaning.
    /// </summary>
    public enum SaleTerminalEnvironment
    {
        Attended,
        SemiAttended,
        Unattended
    }

    /// <summary>
    /// The explicit values 0 to 13 fix each capability's number, so order and values must be kept.
    /// </summary>
    public enum SaleCapabilitiesEnum
    {
        CashierStatus  = 0,
        CashierError =   1,
        CashierDisplay = 2,
        POIReplication = 3,
        CashierInput =   4,
        CustomerAssistance = 5,
        CustomerDisplay = 6,
        CustomerError = 7,
        CustomerInput = 8,
        PrinterReceipt =  9,
        PrinterDocument   = 10,
        PrinterVoucher   = 11,
        // The two names WrapperSwedbankPay (020) sends as (SE_Retur | SE), on the next free values.
        SE = 12,
        SE_Retur = 13
    }

    internal enum MessageTypes
    {
        Request,
        Response
    }

    /// <summary>
    /// Success is 0 here, while NexoResponseResult puts Failure at 0, so casting one to the other
    /// by number swaps the meaning.
    /// </summary>
    public enum ResponseResult
    {
        Success,
        Failure
    }

    public enum NexoResponseResult
    {
        Failure,
        Success
    }

    /// <summary>
    /// UnKnown is 0 and therefore the value of an unset field of this type.
    /// </summary>
    public enum DocumentQualifiers
    {
        UnKnown,
        CashierReceipt,
        CustomerReceipt,
        StoreAndForwardQueueData
    }

    public enum PaymentRequestResultTypes
    {
        Normal,
        Refund,
        Reversal
    }

    public enum SignatureBlock
    {
        None,
        Merchant,
        Customer
    }

    public enum TerminalEnvironment
    {
        Attended,
        SemiAttended,
        Unattended
    }

    /// <summary>
    /// The names match result types returned by the Async methods, such as OpenResult and
    /// PaymentRequestResult.
    /// </summary>
    public enum RequestResultTypes
    {
        OpenResult, 
        PaymentRequestResult,
        CustomerConfirmationResult,
        GetPaymentInstrumentResult,
        AbortRequestResult, 
        NexoResponseResult,
        UpdateTerminalRequestResult,
        ClearSnFRequestResult,
        ReversalRequestResult, 
        TransactionStatusResult,
        CustomerDigitStringResult,
        NexoRequestResult,
        PaymentInstrumentResult
    }
}
