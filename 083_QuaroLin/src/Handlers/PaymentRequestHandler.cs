using NLog;
using Newtonsoft.Json.Linq;
using LORBEVEL.Tools;
using QuaroLin.Nexo;
using System;
using System.Linq;
using System.Text;
using System.Xml.Linq;
using System.Net.Http;
using System.Net;
using System.Threading.Tasks;

namespace QuaroLin.Handlers
{
    /// <summary>
    /// Handles a Payment Request to a Nexo Terminal.
    /// </summary>
    internal class PaymentRequestHandler : NexoRequestPoster
    {
        /// <summary>
        /// A Terminal Object. Created and bound before. Communication with the terminal and other methods
        /// </summary>
        internal ITerminalObject TerminalObj { get; set; }

        /// <summary>
        /// The Payment Transaction that should be sent over to the terminal. This is created before
        /// </summary>
        internal IPaymentTransaction TransactionObj { get; set; }

        /// <summary>
        /// Amount should be sent if it should be set on the terminal.
        /// </summary>
        internal decimal Amount { get; set; }

        /// <summary>
        /// Cashback amount to be sent to the terminal
        /// </summary>
        internal decimal Cashback { get; set; } = 0;

        /// <summary>
        /// Currency of all money tags.<para>Three letter format</para>
        /// </summary>
        internal string Currency { get; set; }

        /// <summary>
        /// The UI culture code in the form of "[language code]-[country/region code]": for instance "sv-SE" or "fr-FR".
        /// For the LORBEVEL it also is the same as the LocalNumberFormat in uint32 format.
        /// </summary>
        internal string UICultureString { get; set; } = "sv-SE";

        /// <summary>
        /// The Original POI transaction XML element. This might be set for example on refunds.
        /// This XML element is optional in all cases!
        /// </summary>
        internal XElement CardAcquisitionReference { get; set; }

        /// <summary>
        /// Optional payment instrument element; when set it is copied onto the request for both
        /// payments and refunds.
        /// </summary>
        internal XElement PaymentInstrument { get; set; }

        /// <summary>
        /// This should ONLY be set to a valid exchange reference when making a refunds without
        /// sending an Original POI transaction. 
        /// <para>
        /// This is used when the Original POI transaction isn't available and the terminal
        /// will evaluate the possiblities of payment based on this. The payment method must
        /// be the same for the refund as to to the POI transaction typically to not erase other
        /// variables in the XML document.
        /// </para>
        /// <para>
        /// If this is set to a non-valid value the terminal WILL Reject the transaction.
        /// </para>
        /// </summary>
        internal string ApmRefundReference
        {
            get { return apmRefundReference; }
            // The setter builds the OriginalPOITransaction element as a side effect, so the
            // element and its timestamp are fixed when the reference is assigned, not when the
            // request is sent.
            set
            {
                apmRefundReference = value;
                // A null or empty value leaves any earlier OriginalPOITransaction element in
                // place, so clearing the reference does not remove it.
                if (!string.IsNullOrEmpty(value))
                {
                    PoiTransactionID = new XElement("OriginalPOITransaction",
                        new XElement("POITransactionID",
                            new XAttribute("TransactionID", value),
                            new XAttribute("TimeStamp", Utilities.TimeStampWithOffset())
                            ));
                }
            }
        }

        /// <summary>
        /// Only filled through ApmRefundReference and only read on the refund path; a normal
        /// payment ignores it.
        /// </summary>
        private XElement PoiTransactionID = null;
        private string apmRefundReference = "";

        /// <summary>
        /// When true, a successful payment does not return until SettlementData has been set from
        /// elsewhere.
        /// </summary>
        public bool WaitForSettlementData { get; set; } = false;

        /// <summary>
        /// After a successful "Completion" this data is retrieved from the WaitForSettlementData Thread. This should be 
        /// assigned to the IPaymentTransaction LastTxResponse after completion.
        /// </summary>
        public JObject SettlementData { get; set; }

        /// <summary>
        /// Starts the creation of a payment request that is sent off to the terminal.
        /// </summary>
        internal async Task<PaymentRequestResult> PaymentRequestHandlerAsync()
        {
            // Create the NEXO Request
            PaymentRequest request = null;
            // Every payment type other than Normal is sent as a RefundRequest, and PaymentType is
            // only copied onto the request on the Normal path.
            if (TransactionObj.PaymentType == PaymentTypes.Normal)
            {
                request = new PaymentRequest(
                    TerminalObj.getNewServiceId().ToString(),
                    TerminalObj.applInfo.POIID
                    )
                {
                    TransactionObj = TransactionObj,
                    PaymentType = TransactionObj.PaymentType,
                    RequestedAmount = Amount,
                    Cashback = Cashback,
                    Currency = Currency
                };
            }
            else
            {
                request = new RefundRequest(
                    TerminalObj.getNewServiceId().ToString(),
                    TerminalObj.applInfo.POIID
                    )
                {
                    TransactionObj = TransactionObj,
                    RequestedAmount = Amount,
                    Currency = Currency
                };

                // Set MandatoryRefund variables
                if (PoiTransactionID != null) { ((RefundRequest)request).OriginalPOITransaction = PoiTransactionID; }                
            }
                        
            // Optional elements are copied only when set, so a null value leaves whatever the
            // request object holds by default.
            if (CardAcquisitionReference != null) { request.CardAcquisitionReference = CardAcquisitionReference; }
            if (PaymentInstrument != null) { request.PaymentInstrument = PaymentInstrument; }

            // Request
            Task<PaymentRequestResult> PostPayment = PostPaymentAsync(
                TerminalObj.deviceSetup["url"], 
                new NexoMessage() { Payload = Encoding.UTF8.GetBytes(request.Request.ToString()) }
                );
                        
            // Return a value when the Error has happened.
            PaymentRequestResult networkError = new PaymentRequestResult() { StatusCode = HttpStatusCode.ServiceUnavailable };
            // If posting throws (network failure, parse error, or the settlement wait failing),
            // the caller gets ServiceUnavailable instead of the exception, and only the message is
            // logged.
            PaymentRequestResult returnValue = networkError;

            try { returnValue = await PostPayment; }
            catch (Exception e) { logger.Debug("Exeption in PostPaymentAsync " + e.Message); }

            return returnValue;

        }

        /// <summary>
        /// Sends off one request and returns / point to the retrieved XML request.
        /// </summary>
        internal async Task<PaymentRequestResult> PostPaymentAsync(string ip, NexoMessage message)
        {
            // Non-OK responses still produce a result, carrying only the status code and no
            // content or culture.
            HttpResponseMessage response = await MakeHttpRequest(ip, message);
            PaymentRequestResult postResult = null;
            if (response.StatusCode == HttpStatusCode.OK)
           { 
                string contents = await response.Content.ReadAsStringAsync();
                postResult = new PaymentRequestResult()
                {
                    UICulture = this.UICultureString,
                    StatusCode = response.StatusCode,
                    ResponseContent = contents
                };
            }
            else { postResult = new PaymentRequestResult() { StatusCode = response.StatusCode }; }

            // ResponseMsg is read even for non-OK results that have no content, so its handling of
            // empty content decides whether this line throws.
            logger.Debug("From terminal: " + postResult.ResponseMsg.OuterXml());

            // Wait for the settlement data
            if (postResult.ResponseResult == NexoResponseResult.Success)
            {
                if (WaitForSettlementData)
                {
                    // Polls every 50 ms with no timeout or cancellation; if SettlementData is
                    // never assigned, this task never completes. A value left from an earlier run
                    // ends the wait at once.
                    do
                    { await FW4.Delay(50); }
                    while (SettlementData == null);
                    postResult.SettlementData = SettlementData;                    
                }
            }

            return postResult;
        }


    }

}
