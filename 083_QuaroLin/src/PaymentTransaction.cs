/*
 * Holds the state of one payment on a terminal and drives its nexo message sequence through
 * request handler objects. For a zero amount, GetPaymentInstrumentAsync enables the service and
 * acquires the card, keeping a card acquisition reference that StartAsync later passes on. For a
 * nonzero amount, StartAsync sends the payment, with a keyed card if one was set, and fires a
 * result event. When the terminal lacks cashier input and the cardholder signed, the cashier must
 * approve the signature, and a refusal reverses the payment and turns the result into a failure.
 * AbortAsync uses the requestInProgress flag to choose between aborting the running request and
 * aborting the enabled service.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using System.Xml.XPath;
using System.Net;
using LORBEVEL.Tools;
using System.Threading.Tasks;
using System.Globalization;
using QuaroLin.Nexo;
using QuaroLin.NexoTypes;
using QuaroLin.Handlers;
using System.Threading;
using NLog;
using Newtonsoft.Json.Linq;

namespace QuaroLin
{
    internal class PaymentTransaction : IPaymentTransaction, IConfirmationResult
    {
        /// <summary>
        /// Cached enable-service result that later GetPaymentInstrumentAsync calls reuse. It is
        /// cleared on a non-OK status, on a non-success reply, and after a successful service
        /// abort, so the next acquisition enables the service again.
        /// </summary>
        private NexoRequestResult esResult;
        public ITerminalObject TerminalObj { get; set; }
        internal int TransactionServiceId;
        /// <summary>
        /// Set only after a successful card acquisition. While it is non-null, ContinueAsync sends
        /// a display message, and StartAsync passes it into the payment request.
        /// </summary>
        internal XElement CardAcquisitionReference;

        internal SynchronizationContext SyncContext { get; set; }

        private PaymentRequest request;
        private Logger logger;
        private PaymentInstrument paymentInstrument;
        private EventWaitHandle waitHandle;
        private Boolean signatureConfirmed;

        public decimal Amount
        {
            get { return bk; }
            set { bk = value; }
        }

        public decimal CashbackAmount
        {
            get { return bl; }
            set { bl = value; }
        }

        public String Currency { get; set; }

        public String TransactionID
        {
            get
            {
                // Lazily generated from local time as hours, minutes, seconds and tenths. For
                // example, 14:03:27.4 gives "1403274". The value repeats daily, and two reads
                // within the same tenth of a second produce the same ID.
                if(String.IsNullOrEmpty(transactionID))
                {
                    transactionID =  DateTime.Now.ToString("HHmmssf");               
                }
                return transactionID;
            }
            set
            {
                // An empty or null value is replaced by a generated one, so the property never
                // returns an empty string.
                transactionID = (String.IsNullOrEmpty(value)) ? DateTime.Now.ToString("HHmmssf") : value;
            }
        }

        public string KeyedPaymentInstrument
        {
            get
            {
                return paymentInstrument.ToString();
            }
            set
            {
                string pan = "";
                string exp = "";
                // Text before the first '=' becomes the PAN, and the next four characters become
                // the expiry. For example, "123456=7890xx" gives PAN "123456" and expiry "7890".
                // Fewer than four characters after '=' make Substring throw. Without '=', the
                // whole value is the PAN and the expiry stays empty.
                if (value.Contains("="))
                {
                    pan = value.Substring(0, value.IndexOf("="));
                    exp = value.Substring(value.IndexOf("=") + 1, 4);
                }
                else
                    pan = value;

                // Each assignment replaces the instrument. StartAsync attaches its XML to the
                // payment request whenever it is non-null.
                paymentInstrument = new PaymentInstrument { PAN = pan, ExpiryDate = exp };
            }
        }

        public CardAcquisitionResult CardAcquisitionResult { get; set; }

        public PaymentRequestHandler CurrentPayment { get; set; }
        public XElement AbortableServiceMessageHeader { get; set; }

        public PaymentTransaction()
        {
            logger = LogManager.GetCurrentClassLogger();
        }

        /// <summary>
        /// Copies the setup. The keyed instrument and acquirer data are set only when non-empty;
        /// otherwise paymentInstrument stays null and SaleToAcquirerData keeps its default empty
        /// instance.
        /// </summary>
        public PaymentTransaction(TransactionSetup setup)
        {
            logger = LogManager.GetCurrentClassLogger();
            this.Amount = setup.Amount;
            this.CashbackAmount = setup.CashBack;
            this.TransactionID = setup.TransactionID;
            this.PaymentType = setup.type;
            this.OmniTransactionReference = setup.APMReference;
            this.Currency = setup.Currency;
            if(!String.IsNullOrEmpty(setup.PaymentInstrument))
            {
                this.KeyedPaymentInstrument = setup.PaymentInstrument;
            }      
            if(!String.IsNullOrEmpty(setup.AcquirerData))
            {
                SaleToAcquirerData = new SaleToAcquirerData() { AcquirerData = setup.AcquirerData };                   
            }
            this.SplitPayment = setup.SplitPayment;
            this.SaleItems = setup.SaleItems;
        }

        /// <summary>
        /// Amounts are always overwritten. Other fields change only when the setup supplies
        /// something: the reference only if none is set yet, split payment can be switched on but
        /// not off, and sale items are replaced only by a non-empty list. TransactionID and
        /// Currency are left as they are.
        /// </summary>
        public void UpdateSetup(TransactionSetup setup)
        {
            this.Amount = setup.Amount;
            this.CashbackAmount = setup.CashBack;
            if (String.IsNullOrEmpty(this.OmniTransactionReference))
            {
                this.OmniTransactionReference = setup.APMReference;
            }
            if (!String.IsNullOrEmpty(setup.AcquirerData))
            {
                // Mutates the existing SaleToAcquirerData instance instead of replacing it.
                SaleToAcquirerData.AcquirerData = setup.AcquirerData;
            }
            if (setup.SplitPayment)
            {
                this.SplitPayment = setup.SplitPayment;
            }
            if (setup.SaleItems != null && setup.SaleItems.Count > 0)
            {
                this.SaleItems = setup.SaleItems;
            }
        }

        private class PaymentInstrument
        {
            public String PAN { get; set; } = "";

            public String ExpiryDate { get; set; } = "";

            public XElement Xml()
            {
                // Builds a keyed card element. The ExpiryDate attribute is added only when an
                // expiry was parsed, that is, when the keyed value contained '='.
                XElement pi = new XElement("PaymentInstrumentData",
                                        new XAttribute("PaymentInstrumentType", "Card"),
                                        new XElement("CardData",
                                            new XAttribute("EntryMode", "Keyed"),
                                            new XElement("SensitiveCardData",
                                                new XAttribute("PAN", PAN))));
                if (ExpiryDate != "")
                    pi.XPathSelectElement("./CardData/SensitiveCardData").Add(new XAttribute("ExpiryDate", ExpiryDate));

                return pi;
            }
        }

        public PaymentTypes PaymentType { get; set; } = PaymentTypes.Normal;

        public List<SaleItem> SaleItems { get; set; } = new List<SaleItem>();

        public SaleToAcquirerData SaleToAcquirerData { get; set; } = new SaleToAcquirerData();

        public bool ExpectSettlementData { get; set; } = false;

        public String OmniTransactionReference { get; set; } = "";

        public bool SplitPayment { get; set; } = false;

        private bool requestInProgress = false;
        private bool confirmationResponded = false;

        /// <summary>
        /// Acts only when Amount is zero. With a nonzero amount, it returns a result whose
        /// ResponseContent is empty, because CardAcquisitionResult was just reset.
        /// </summary>
        public async Task<GetPaymentInstrumentResult> GetPaymentInstrumentAsync()
        {
            CardAcquisitionResult = new CardAcquisitionResult();

            if (Amount == 0)
            {
                // The service is enabled only once while a cached result exists.
                if (esResult == null)
                {
                    EnableServiceRequestHandler eservice = new EnableServiceRequestHandler { TerminalObj = TerminalObj };
                    esResult = await eservice.EnableServiceRequestHandlerAsync();
                }

                if (esResult.StatusCode == HttpStatusCode.OK)
                {
                    if (esResult.ResponseResult == NexoResponseResult.Success)
                    {
                        try
                        {
                            CardAcquisitionRequestHandler aRequest = new CardAcquisitionRequestHandler { TerminalObj = TerminalObj, TransactionObj = this };
                            // Marks the acquisition as running, so AbortAsync sends an abort
                            // request rather than a service abort. The flag is cleared after the
                            // try block on both success and failure.
                            requestInProgress = true;
                            CardAcquisitionResult = await aRequest.CardAcquisitionRequestHandlerAsync();

                            if (CardAcquisitionResult.ResponseResult == NexoResponseResult.Success)
                            {
                                CardAcquisitionReference = CardAcquisitionResult.CardAcquisitionReference;
                                // On success, the terminal status becomes CustomerKnown and the
                                // card details are published through FireEvent.
                                TerminalObj.CurrentStatus = TrmStatus.CustomerKnown;

                                PaymentInstrumentDelegateObject piDelegate = new PaymentInstrumentDelegateObject()
                                {
                                    type = CardAcquisitionResult.Type,
                                    brand = CardAcquisitionResult.Brand,
                                    PAN = CardAcquisitionResult.PAN,
                                    CNA = CardAcquisitionResult.CNA
                                };
                                this.TerminalObj.FireEvent(piDelegate);
                            }
                        }
                        catch (Exception ex)
                        {
                            logger.Debug(string.Format("Exception waiting for card: {0}", ex.Message));
                            // Any exception during acquisition is reported as a plain Failure
                            // result and is not rethrown.
                            CardAcquisitionResult = new CardAcquisitionResult { ResponseResult = NexoResponseResult.Failure };
                        }
                        requestInProgress = false;                           
                    }
                    else
                    {
                        // Carries the enable-service error details into the acquisition result.
                        // The cache is dropped so the next call enables again.
                        CardAcquisitionResult = new CardAcquisitionResult
                        {
                            StatusCode = esResult.StatusCode,
                            ResponseContent = esResult.ResponseContent,
                            ErrorCondition = esResult.ErrorCondition
                        };
                        esResult = null;

                    }
                }
                else
                {
                    // On a non-OK HTTP status, the terminal status goes back to Open and
                    // CardAcquisitionResult stays the empty instance.
                    TerminalObj.CurrentStatus = TrmStatus.Open;
                    esResult = null;
                }
            }

            // The null-coalescing keeps ResponseContent non-null for callers.
            GetPaymentInstrumentResult result = new GetPaymentInstrumentResult{ResponseContent = CardAcquisitionResult.ResponseContent ?? string.Empty};
            return result;
        }

        /// <summary>
        /// Sends the display message only after a successful acquisition. Otherwise it returns
        /// Failure without contacting the terminal.
        /// </summary>
        public async Task<NexoResponseResult> ContinueAsync()
        {
            NexoResponseResult result = NexoResponseResult.Failure;

            if (CardAcquisitionReference != null)
            {
                DisplayRequestHandler dm = new DisplayRequestHandler { TerminalObj = TerminalObj, DisplayMessage = "continue_processing" };

                NexoRequestResult dgResult = await dm.DisplayRequestHandlerAsync();

                result = dgResult.ResponseResult;

            }
            return result;
        }

        public async Task<PaymentRequestResult> StartAsync()
        {
            if (request == null)
                logger.Debug("StartAsync() Begin");

            // The default result is Failure with an empty receipt object. A zero amount or an
            // exception before the payment reply returns it unchanged.
            PaymentRequestResult result = new PaymentRequestResult
            {
                ResponseResult = NexoResponseResult.Failure,
                UICulture = UICulture,
                CustomerReceiptData = new JObject()
            };

            try
            {
                if (Amount != 0)
                {
                    // The display result is not checked; the payment proceeds either way.
                    if (CardAcquisitionReference != null) await ContinueAsync();

                    CurrentPayment = new PaymentRequestHandler
                    {
                        TerminalObj = TerminalObj,
                        UICultureString = UICulture,
                        Amount = Amount,
                        Cashback = CashbackAmount,
                        Currency = Currency,
                        TransactionObj = this,
                        CardAcquisitionReference = CardAcquisitionReference,
                        WaitForSettlementData = ExpectSettlementData,
                        ApmRefundReference = OmniTransactionReference
                    };
                    if (paymentInstrument != null)
                        CurrentPayment.PaymentInstrument = paymentInstrument.Xml();

                    // Lets AbortAsync abort this payment request while it is awaited.
                    requestInProgress = true;
                    PaymentRequestResult presult = await CurrentPayment.PaymentRequestHandlerAsync();
                    result = presult;
                    // The signature approval step runs only when the terminal cannot take cashier
                    // input itself.
                    if (TerminalObj.CashierInputSupported == false && result.IsCVMSignature)
                    {
                        result = await normalizeCVMSignature(result);
                    }

                    // Fired only on a completed payment call. A null receipt is replaced by an
                    // empty JObject so event handlers always get an object.
                    TerminalObj.FireEvent(new PaymentResultDelegateObject
                    {
                        Result = result.ResponseResult,
                        ReceiptData = result.CustomerReceiptData != null ? result.CustomerReceiptData : new JObject(),
                        SettlementData = result.SettlementData
                    });
                }
            }
            catch (Exception ex)
            {
                // Exceptions are logged and swallowed. The caller gets the default Failure result,
                // or the payment result if the exception came after it.
                logger.Debug(string.Format("StartAsync() - {0}", ex.Message));
            }
            requestInProgress = false;
            logger.Debug("StartAsync() - End");
            return result;
        }

        /// <summary>
        /// Prints the merchant receipt as a cashier receipt and raises a confirmation request with
        /// this object as the callback. It then polls confirmationResponded every 500 ms. The loop
        /// has no upper bound and ends only when Confirmation is called. A refused signature leads
        /// to a reversal.
        /// </summary>
        internal async Task<PaymentRequestResult> normalizeCVMSignature(PaymentRequestResult result)
        {
            logger.Debug("normalizeCVMSignature()");

            TerminalObj.PrintRequestEvent( DocumentQualifiers.CashierReceipt, result.MerchantReceiptData);

            // Wait a second to give the receipt PrintRequestEvent a chance to handle the MerchantReceiptData
            await FW4.Delay(1000);

            // Reset before raising the request, so an answer from an earlier signature check does
            // not end the loop at once.
            this.confirmationResponded = false;

            waitHandle = new ManualResetEvent(false);

            TerminalObj.RequestForConfirmationEvent(Resources.texts.APPROVE_SIGNATURE, this);

            do
                await FW4.Delay(500);
            while (!this.confirmationResponded);

            this.waitHandle.Close();
            this.waitHandle.Dispose();

            // A refused signature reverses the original transaction and merges the outcome into
            // the payment result.
            if(!this.signatureConfirmed)
            {
               logger.Debug("signature not confirmed, revesal needed!");

               ReversalRequestResult reversalResult = await ReverseTransaction(result.OriginalTransaction);

                result = mergeReversalResultToPaymentResult(reversalResult, result);
            }

            logger.Debug(string.Format("normalizeCVMSignature returns {0}", result.ResponseResult));

            return result;
        }

        /// <summary>
        /// Keeps the payment's receipts and other fields but takes the reversal's response content.
        /// It forces Failure and Aborted whatever the reversal returned.
        /// </summary>
        internal PaymentRequestResult mergeReversalResultToPaymentResult(ReversalRequestResult revr, PaymentRequestResult pr)
        {
            logger.Debug("mergeReversalResultToPaymentResult()");

            pr.ResponseContent = revr.ResponseContent;
            pr.ResponseResult = NexoResponseResult.Failure;
            pr.ErrorCondition = ErrorConditionEnumeration.Aborted.ToString();

            return pr;
        }

        /// <summary>
        /// Callback for the confirmation request. Setting confirmationResponded releases the
        /// polling loop in normalizeCVMSignature.
        /// </summary>
        public void Confirmation(bool confirmed)
        {
            logger.Debug(string.Format("Confirmation({0}) - Callback", confirmed));
            this.confirmationResponded = true;
            this.signatureConfirmed = confirmed;
            this.waitHandle.Set();
        }

        /// <summary>
        /// Sends the reversal, resending after a one-second pause while the terminal answers Busy.
        /// The loop variable retry means stop. For example, Busy answers raise retryCount to 1, 2
        /// and 3 with a resend each time, and a fourth Busy makes it 4 and ends the loop with that
        /// Busy result. An exception also ends the loop, returning the last result or the initial
        /// empty one.
        /// </summary>
        private async Task<ReversalRequestResult> ReverseTransaction(XElement originaltransaction)
        {
            ReversalRequestHandler revHandler = new ReversalRequestHandler
            {
                TerminalObj = TerminalObj,
                OriginalTransaction = originaltransaction,
                UICulture = UICulture
            };
            ReversalRequestResult result = new ReversalRequestResult();
            Boolean retry = false;
            int retryCount = 0;
            do
            {
                Task<ReversalRequestResult> t = revHandler.ReversalRequestHandlerAsync();
                try
                {
                    result = await t;
                    if (result.ResponseResult == NexoResponseResult.Failure && result.ErrorCondition == ErrorConditions.Busy.ToString())
                    {
                        if (++retryCount < 4)
                        {
                            logger.Debug("Terminal responded 'Busy'. Delay retry 1000 msec");
                            await FW4.Delay(1000);
                        }
                        else
                            retry = true;
                    }
                    else
                        retry = true;
                }
                catch (Exception ex)
                {
                    logger.Debug(string.Format("Exception occurred while waiting for Reversal result: {0}", ex.Message));
                    retry = true;
                }
            } while (!retry);
            return result;
        }

        /// <summary>
        /// While a request is running, it sends an abort for it using
        /// AbortableServiceMessageHeader. Otherwise it aborts the enabled service. Exceptions are
        /// logged, and the result built so far is returned.
        /// </summary>
        public async Task<AbortRequestResult> AbortAsync()
        {
            AbortRequestResult result = new AbortRequestResult();
            try
            {
                if (this.requestInProgress)
                {
                    AbortRequestHandler abortRequest = new AbortRequestHandler
                    {
                        TerminalObj = TerminalObj,
                        AbortableServiceMessageHeader = this.AbortableServiceMessageHeader
                    };

                    AbortRequestResult aborted = await abortRequest.AbortRequestHandlerAsync();
                    result = aborted;
                }
                else
                {
                    EnableServiceRequestHandler abortService = new EnableServiceRequestHandler { TerminalObj = TerminalObj, Abort = true };
                    NexoRequestResult abortResult = await abortService.EnableServiceRequestHandlerAsync();

                    // Success is reported only for an HTTP OK. Clearing esResult makes the next
                    // GetPaymentInstrumentAsync enable the service again.
                    if(abortResult.StatusCode == HttpStatusCode.OK)
                    {
                        result.StatusCode = abortResult.StatusCode;
                        result.ResponseResult = NexoResponseResult.Success;
                        esResult = null;
                    }
                }
            }
            catch (Exception ex)
            {
                logger.Debug(string.Format("AbortAsync() - {0}", ex.Message));
            }
            return result;
        }

        public SaleTransactionInformationXO SaleTransactionInformationXO { get; set; }

        /// <summary>
        /// Captured from the current culture when the object is created.
        /// </summary>
        public String UICulture { get; set; } = CultureInfo.CurrentCulture.Name;

        /// <summary>
        /// Built fresh on every read, with a new timestamp each time. Reading it also fixes
        /// TransactionID if none was generated yet.
        /// </summary>
        public XElement SaleTransactionID
        {
            get
            {
                return new XElement("SaleTransactionID",
                                new XAttribute("TransactionID", TransactionID),
                                new XAttribute("TimeStamp", Utilities.TimeStampWithOffset()));
                            
            }
        }

        /// <summary>
        /// Backing store for Amount, hidden from debugger views by the attribute.
        /// </summary>
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private decimal bk = 0;
        /// <summary>
        /// Backing store for CashbackAmount, hidden from debugger views in the same way.
        /// </summary>
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private decimal bl = 0;
        /// <summary>
        /// Starts empty, so the first read of TransactionID generates a time-based value.
        /// </summary>
        private String transactionID = String.Empty;
    }
}
