/*
 * Declares the public terminal contract and the internal contracts behind it. ILorbeVelTrmIf_1
 * pairs most operations as a void call and a Task-returning Async call; Start, Stop,
 * SetPaymentInstrument and AdminAsync stand alone. Internally, IPAXMsgReceiver carries a shared
 * worker-parameter queue and a synchronization context. IPaymentTransaction holds one
 * transaction's amounts, setup and steps, and ITerminalObject exposes terminal status, device
 * setup and event raising. The delegates type the public events, and CardTypes, OperatorLanguages
 * and AdminCommands list the choices callers pass in.
 */
using System;
using System.Net.Http;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Threading;
using System.Threading.Tasks;
using System.Xml.Linq;
using NLog;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using QuaroLin.Handlers;
using QuaroLin.Nexo;
using QuaroLin.NexoTypes;
using QuaroLin.Formatters;
using System.Runtime.CompilerServices;
using QuaroLin.Resources;

namespace QuaroLin
{
    /// <summary>
    /// Payment is 1, so Combined is 2, Loyalty 3 and Unspecified 4; default(CardTypes), 0, matches
    /// no name.
    /// </summary>
    public enum CardTypes { Payment = 1, Combined, Loyalty, Unspecified }

    /// <summary>
    /// Each member has the same signature as a delegate declared alongside it:
    /// ConfirmationEventHandler, EventNotificationEventHandler, SyncRequestResultEventHandler and
    /// EventCallbackHandler.
    /// </summary>
    public interface ILorbevelTrmCallbackInterface
    {
        void ConfirmationHandler(string text, IConfirmationResult callback);
        void EventNotificationHandler(EventToNotifyEnumeration type, string text);
        void SyncRequestResult(object result);
        void EventCallback(EventCallbackObject eventObject);
    }

    public interface ILorbeVelTrmIf_1
    {
        void Start(SaleApplInfo POIID);
        void Stop();

        void Open(string POIID = null);
        void OpenEx(string POIID = null, string OperatorID = null, string ShiftNumber = null);
        Task<OpenResult> OpenAsync(string POIID = null);
        Task<OpenResult> OpenAsyncEx(string POIID = null, string OperatorID = null, string ShiftNumber = null);

        /// <summary>
        /// MaintenanceAllowed defaults to true when the caller omits it.
        /// </summary>
        void Close(bool MaintenanceAllowed = true);
        Task CloseAsync(bool MaintenanceAllowed = true);

        /// <summary>
        /// Callers pick either a PaymentTypes value, Normal by default, or a whole
        /// TransactionSetup; the async pair below has the same choice.
        /// </summary>
        void GetPaymentInstrument(PaymentTypes type = PaymentTypes.Normal);
        void GetPaymentInstrument(TransactionSetup setup);
        Task<GetPaymentInstrumentResult> GetPaymentInstrumentAsync(PaymentTypes type = PaymentTypes.Normal);
        Task<GetPaymentInstrumentResult> GetPaymentInstrumentAsync(TransactionSetup setup);

        bool SetPaymentInstrument(String paymentInstrument);

        Task<AdminRequestResult> AdminAsync(AdminCommands adminCommand);

        /// <summary>
        /// Cashback defaults to 0 and currency to an empty string; the TransactionSetup overloads
        /// take all settings as one object.
        /// </summary>
        void Payment(decimal amount, decimal CashbackAmount = 0, string currency = "");
        void Payment(TransactionSetup setup);
        Task<PaymentRequestResult> PaymentAsync(decimal amount, decimal CashbackAmount = 0, string currency = "");
        Task<PaymentRequestResult> PaymentAsync(TransactionSetup setup);

        /// <summary>
        /// The reference defaults to an empty string, like the currency.
        /// </summary>
        void Refund(decimal amount, string reference = "", string currency = "");
        void Refund(TransactionSetup setup);
        Task<PaymentRequestResult> RefundAsync(decimal amount, string reference = "", string currency = "");
        Task<PaymentRequestResult> RefundAsync(TransactionSetup setup);

        void Abort();
        Task<AbortRequestResult> AbortAsync();

        void Continue();
        Task<NexoResponseResult> ContinueAsync();

        void UpdateTerminal();
        Task<UpdateTerminalRequestResult> UpdateTerminalAsync();

        void ClearSnF();
        Task<ClearSnFRequestResult> ClearSnFAsync();

        void ReverseLast();
        Task<ReversalRequestResult> ReverseLastAsync();

        void GetLastTransactionResult();
        Task<TransactionStatusResult> GetLastTransactionResultAsync();

        void RequestCustomerConfirmation(string message);
        Task<CustomerConfirmationResult> RequestCustomerConfirmationAsync(string message);

        void RequestCustomerDigitString(string message);
        Task<CustomerDigitStringResult> RequestCustomerDigitStringAsync(string message);

        void RequestToDisplay(string message);
        Task<NexoRequestResult> RequestToDisplayAsync(string message);

        void RequestToPrint(List<OutputText> outputTexts);
        Task<NexoRequestResult> RequestToPrintAsync(List<OutputText> outputTexts);

        /// <summary>
        /// Each event uses a delegate from this file: display text, a TrmStatus change, a print
        /// request with a TxnEnded flag, and an address as IPv4 text plus port.
        /// </summary>
        event TerminalDisplayEventHandler OnTerminalDisplay;
        event NewStatusEventHandler OnNewStatus;
        event PrintRequestEventHandler OnPrintRequest;
        event TerminalAddressEventHandler OnTerminalAddressObtained;

        String TerminalVersion { get; set; }
        String TerminalAddress { get; set; }
    }

    /// <summary>
    /// Q is a ConcurrentQueue, so HttpWorkerParameters can be queued and taken from different
    /// threads without extra locking.
    /// </summary>
    internal interface IPAXMsgReceiver
    {
        XElement GetResponseMsgHeader(XElement request);
        HttpWorkerParameters WorkerParameters { get; set; }
        SynchronizationContext SyncContext { get; set; }
        IPaymentTransaction CurrentTransaction { get; set; }
        Dictionary<string, string> DeviceSetup { get; set; }
        string HostAddress { get; set; }
        ILorbeVelTrmEvents_1 EventIf { get; set; }
        ConcurrentQueue<HttpWorkerParameters> Q { get; set; }
    }

    /// <summary>
    /// Carries one transaction's amounts, currency, items and card data. UpdateSetup applies a
    /// TransactionSetup, and the Async members drive the steps; SaleTransactionID has no setter.
    /// </summary>
    internal interface IPaymentTransaction
    {
        XElement AbortableServiceMessageHeader { get; set; }
        decimal Amount { get; set; }
        bool SplitPayment { get; set; }
        CardAcquisitionResult CardAcquisitionResult { get; set; }
        decimal CashbackAmount { get; set; }
        string Currency { get; set; }
        PaymentRequestHandler CurrentPayment { get; set; }
        bool ExpectSettlementData { get; set; }
        string KeyedPaymentInstrument { get; set; }
        string OmniTransactionReference { get; set; }
        PaymentTypes PaymentType { get; set; }
        List<SaleItem> SaleItems { get; set; }
        XElement SaleTransactionID { get; }
        SaleToAcquirerData SaleToAcquirerData { get; set; }
        ITerminalObject TerminalObj { get; set; }
        string TransactionID { get; set; }
        string UICulture { get; set; }

        void UpdateSetup(TransactionSetup setup);
        Task<AbortRequestResult> AbortAsync();
        void Confirmation(bool confirmed);
        Task<NexoResponseResult> ContinueAsync();
        Task<GetPaymentInstrumentResult> GetPaymentInstrumentAsync();
        Task<PaymentRequestResult> StartAsync();
    }

    /// <summary>
    /// FireEvent takes one object state, the SendOrPostCallback shape, so it can be posted to
    /// callerThread; getNewServiceId returns an int.
    /// </summary>
    internal interface ITerminalObject
    {
        string TerminalAddress { get; }
        Dictionary<string, string> deviceSetup { get; }
        SynchronizationContext callerThread { get; }
        TrmStatus CurrentStatus { get; set; }
        LorbevelIfConfig IfConfig { get; }
        SaleApplInfo applInfo { get; }
        bool CashierInputSupported { get; }
        XElement AbortableServiceMessageHeader { get; set; }

        void FireEvent(object state);
        int getNewServiceId();
        void PrintRequestEvent(DocumentQualifiers dq, JObject printData);
        void RequestForConfirmationEvent(string message, IConfirmationResult callback);
    }

    /// <summary>
    /// PrintRequestEvent and RequestForConfirmationEvent have the same signatures as on
    /// ITerminalObject, and TerminalAddressObtainedEvent matches TerminalAddressEventHandler.
    /// </summary>
    internal interface ILorbeVelTrmEvents_1
    {
        void TerminalDisplayEvent(Int32 txtId, string text);
        void TerminalNotificationEvent(EventToNotifyEnumeration type, string EventDetails);
        void TerminalAddressObtainedEvent(string ipv4, int port);
        void PrintRequestEvent(DocumentQualifiers dq, JObject printData);
        void RequestForConfirmationEvent(string message, IConfirmationResult callback);
    }

    public delegate void RequestForInputEventHandler(string message);
    public delegate void SyncRequestResultEventHandler(object result);
    public delegate void TerminalDisplayEventHandler(string message);
    public delegate void NewStatusEventHandler(TrmStatus status);
    /// <summary>
    /// Public handlers receive a ReceiptData object, while the internal PrintRequestEvent methods
    /// take a DocumentQualifiers value and a JObject.
    /// </summary>
    public delegate void PrintRequestEventHandler(bool TxnEnded, ReceiptData ReceiptData);
    public delegate void PaymentInstrumentEventHandler(CardTypes type, string brand, string PAN, string CNA);
    public delegate void PaymentResultEventHandler(NexoResponseResult result, JObject ReceiptData, JObject SettlementData);
    public delegate void TerminalAddressEventHandler(string ip4, int port);

    /// <summary>
    /// undefined is 0 and the default; the other names are ISO 639-1 language codes.
    /// </summary>
    public enum OperatorLanguages
    {
        undefined,
        sv,
        no,
        da,
        fi,
        en
    }

    /// <summary>
    /// These are the commands AdminAsync takes, implicitly numbered from 0 to 4.
    /// </summary>
    public enum AdminCommands
    {
        RequestParameters,
        EraseStoreAndForward,
        PrintStoreNForward,
        SendStoreNForward,
        EraseFirstInSnFQueue
    }
}
