/*
 * Turns XML response messages from a payment terminal into typed result objects. Each result class
 * has a ResponseContent setter: assigning the raw XML string parses it into Xml, builds
 * responseType from the header's MessageCategory, and sets ResponseResult and ErrorCondition.
 * Subclasses either call the base setter or repeat its steps, then read their own fields from
 * fixed XPath paths under that response element. PaymentRequestResult also decodes Base64 JSON
 * receipts and passes them to receipt formatters to get text and bitmap blobs. A result is filled
 * by a single ResponseContent assignment, and most getters then return what that assignment
 * stored.
 */
using Newtonsoft.Json.Linq;
using QuaroLin.Formatters;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.Net;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin
{
    /// <summary>
    /// Base class for all results. It holds the raw response, its parsed root element, the response
    /// element name and the outcome. The defaults are Failure, BadRequest and UnavailableDevice, so
    /// a result that never receives content reports a failure.
    /// </summary>
    public class NexoRequestResult
    {
        /// <summary>
        /// Rebuilt on each ResponseContent assignment from the UTF-8 bytes of the same string kept
        /// in responseContent, and exposed inside the assembly through ResponseMsg.
        /// </summary>
        protected NexoMessage responseMsg;
        protected string responseContent;
        /// <summary>
        /// Name of the response body element: MessageCategory "Payment" gives "PaymentResponse".
        /// Subclasses build their XPath paths from it, so it only holds a value after the base
        /// ResponseContent setter has run.
        /// </summary>
        protected string responseType;
        protected HttpStatusCode statusCode = HttpStatusCode.BadRequest;
        /// <summary>
        /// Starts at Failure. Writes go through the ResponseResult property so that a Success also
        /// empties ErrorCondition.
        /// </summary>
        NexoResponseResult responseResult = NexoResponseResult.Failure;

        #region Properties
        /// <summary>Defines the error condition - default unavailableDevice.</summary>
        public string ErrorCondition { get; set; } = NexoTypes.ErrorConditionEnumeration.UnavailableDevice.ToString();
        /// <summary>
        /// Internal HTTP status. It stays BadRequest until code inside the assembly sets it, and no
        /// ResponseContent setter in this file touches it.
        /// </summary>
        internal HttpStatusCode StatusCode
        {
            get { return statusCode; }
            set
            {
                statusCode = value;
            }
        }
        /// <summary>Contains the response message converted to a string.</summary>
        public virtual string ResponseContent
        {
            get
            {
                return responseContent;
            }
            // The order is fixed: Xml must be parsed before responseType can be read, and both
            // must exist before the result lookup. Malformed XML, or a header without
            // MessageCategory, throws part way through, after responseContent has already been
            // replaced.
            set
            {
                responseContent = value;

                responseMsg = new NexoMessage();
                responseMsg.Payload = System.Text.Encoding.UTF8.GetBytes(value);
                Xml = XDocument.Parse(value).Root;
                responseType = Xml.XPathSelectElement("./MessageHeader").Attribute("MessageCategory").Value + "Response";
                // A body without a Response element leaves ResponseResult, ErrorCondition and
                // ResponseText at their earlier values, which is Failure for a fresh object.
                if (Xml.XPathSelectElement("./" + responseType + "/Response") != null)
                {
                    string xmlResult = Xml.XPathSelectElement("./" + responseType + "/Response").Attribute("Result").Value;
                    // Only the exact text "Success" counts. Any other value, such as "Failure" or
                    // "Partial", maps to Failure.
                    ResponseResult = (xmlResult == NexoResponseResult.Success.ToString() ? NexoResponseResult.Success : NexoResponseResult.Failure);
                    // On Failure, the default UnavailableDevice stays unless the response carries
                    // its own ErrorCondition attribute. ResponseText is set only when
                    // AdditionalResponse exists; otherwise it keeps any earlier value.
                    if (ResponseResult == NexoResponseResult.Failure)
                    {
                        if (Xml.XPathSelectElement("./" + responseType + "/Response").Attribute("ErrorCondition") != null)
                        {
                            ErrorCondition = Xml.XPathSelectElement("./" + responseType + "/Response").Attribute("ErrorCondition").Value;
                        }
                        if (Xml.XPathSelectElement("./" + responseType + "/Response/AdditionalResponse") != null)
                        {
                            ResponseText = Xml.XPathSelectElement("./" + responseType + "/Response/AdditionalResponse").Value;
                        }
                    }
                }
            }
        }
        internal NexoMessage ResponseMsg
        {
            get 
            {
                return responseMsg;
            }
        }
        /// <summary>Expresses the result of the transaction.</summary>
        public NexoResponseResult ResponseResult
        {
            get { return responseResult; }
            // Setting Success empties ErrorCondition, which lets
            // PaymentRequestResult.handleErrorCondition skip its parsing. Setting Failure leaves
            // ErrorCondition unchanged.
            set 
            { 
                responseResult = value;
                if (value == NexoResponseResult.Success)
                {
                    ErrorCondition = string.Empty;
                }
            }
        }

        /// <summary>Description of the result - matching the ErrorCondition name</summary>
        public string ResponseText { get; set; }
        /// <summary>
        /// Root element of the last parsed response. It is null until ResponseContent is set, and
        /// every subclass setter reads it right after the base parsing.
        /// </summary>
        internal XElement Xml { get; set; }

        #endregion Properties

        /// <summary>
        /// Hook with no behaviour here. PaymentRequestResult overrides it and calls it from its own
        /// ResponseContent setter; the base setter never calls it.
        /// </summary>
        virtual internal void handleErrorCondition()
        {
        }
    }


    /// <summary>
    /// Adds nothing to the base class, so the outcome comes only from the top-level Response
    /// element.
    /// </summary>
    public class AbortRequestResult : NexoRequestResult
    {

    }

    /// <summary>
    /// Adds nothing to the base class; the base ResponseContent parsing covers the whole result.
    /// </summary>
    public class AdminRequestResult : NexoRequestResult
    {
    }

    /// <summary>
    /// Reads card details and the terminal transaction reference from a CardAcquisitionResponse
    /// after the base parsing.
    /// </summary>
    public class CardAcquisitionResult : NexoRequestResult
    {

        #region Members
        XElement crd;
        CardTypes type;
        XElement cardacquisitionreference;
        #endregion Members

        #region Properties
        public XElement CardDataElement { get => crd; set => crd = value; }
        public CardTypes Type { get => type; set => type = value; }
        public string Brand { get; set; }
        public string PAN { get; set; }
        public string CNA { get; set; }
        public XElement CardAcquisitionReference 
        { 
            // Each call returns a new element holding copies of the stored TransactionID and
            // TimeStamp attributes, so the stored element itself is never handed out. It throws
            // when no POITransactionID was found or when either attribute is missing.
            get 
            {
                XElement cardAcquisitionReference = new XElement("CardAcquisitionReference", 
                                                                 new XAttribute(cardacquisitionreference.Attribute("TransactionID")), 
                                                                 new XAttribute(cardacquisitionreference.Attribute("TimeStamp")));
                return cardAcquisitionReference;
            } 
            internal set => cardacquisitionreference = value; 
        }
        #endregion Properties

        #region Methods
        public override string ResponseContent
        {
            get => base.ResponseContent;
            // Paths are fixed to CardAcquisitionResponse rather than built from responseType, so
            // GetPaymentInstrumentResult and PaymentInstrumentResult inherit exactly the same
            // lookups.
            set
            {
                base.ResponseContent = value;
                CardDataElement = Xml.XPathSelectElement("./CardAcquisitionResponse/PaymentInstrumentData/CardData");
                if (CardDataElement != null)
                {
                    // PaymentBrand holds a numeric card type and a brand name separated by a
                    // comma: "1,BankAxept" gives Type (CardTypes)1 and Brand "BankAxept".
                    // int.Parse throws on a non-number, and a value without a comma throws
                    // IndexOutOfRangeException.
                    string[] r1 = CardDataElement.Attribute("PaymentBrand").Value.Split(',');

                    Type = (CardTypes)int.Parse(r1[0]);    
                    Brand = r1[1];

                    // MaskedPAN is used when both attributes exist. When neither exists, PAN keeps
                    // its earlier value.
                    if (CardDataElement.Attribute("MaskedPAN") != null)
                    {
                        PAN = CardDataElement.Attribute("MaskedPAN").Value;
                    }
                    else if (CardDataElement.Attribute("PAN") != null)
                    {
                        PAN = CardDataElement.Attribute("PAN").Value;
                    }
                    // CNA needs a PaymentToken child with a TokenValue attribute; without it this
                    // line throws.
                    CNA = CardDataElement.XPathSelectElement("./PaymentToken").Attribute("TokenValue").Value;
                }
                // Runs even when CardData is absent. A missing POITransactionID stores null, and
                // the CardAcquisitionReference getter then throws when read.
                CardAcquisitionReference = Xml.XPathSelectElement("./CardAcquisitionResponse/POIData/POITransactionID");
            }
        }
        #endregion Methods
    }

    public class ClearSnFRequestResult : NexoRequestResult
    {

    }

    /// <summary>
    /// Confirmation responses put their result under InputResult/Response instead of the top-level
    /// Response element, so the setter repeats the base steps instead of calling the base setter.
    /// </summary>
    public class CustomerConfirmationResult : NexoRequestResult
    {
        public bool Confirmation { get; set; } = false;

        public override string ResponseContent
        {
            get => base.ResponseContent;
            set
            {
                // ErrorCondition and ResponseText are never read here, so on Failure
                // ErrorCondition keeps its default.
                responseContent = value;
                responseMsg = new NexoMessage();
                responseMsg.Payload = System.Text.Encoding.UTF8.GetBytes(value);
                Xml = XDocument.Parse(value).Root;
                string responseType = Xml.XPathSelectElement("./MessageHeader").Attribute("MessageCategory").Value + "Response";
                string xmlResult = Xml.XPathSelectElement("./" + responseType + "/InputResult/Response").Attribute("Result").Value;
                ResponseResult = (xmlResult == NexoResponseResult.Success.ToString() ? NexoResponseResult.Success : NexoResponseResult.Failure);
                if (ResponseResult == NexoResponseResult.Success)
                {
                    // The lower-case comparison accepts "true" in any letter case; any other text,
                    // including "1", gives false. A Success without a ConfirmedFlag element
                    // throws.
                    string confirmation = Xml.XPathSelectElement("./" + responseType + "/InputResult/Input/ConfirmedFlag").Value;
                    Confirmation = (confirmation.ToLower() == "true" ? true : false);
                }
            }
        }
    }

    public class DisplayRequestResult : NexoRequestResult
    {
        /// <summary>
        /// Internal constructor, so only code inside this assembly can create instances.
        /// </summary>
        internal DisplayRequestResult()
        {

        }
        public override string ResponseContent
        {
            get => base.ResponseContent;
            set
            {
                // The base parsing runs first to provide Xml and responseType. ResponseResult is
                // then overwritten from OutputResult/Response, where display responses report
                // their outcome. That element must exist or the next line throws.
                base.ResponseContent = value;
                string xmlResult = Xml.XPathSelectElement("./" + responseType + "/OutputResult/Response").Attribute("Result").Value;
                ResponseResult = (xmlResult == NexoResponseResult.Success.ToString() ? NexoResponseResult.Success : NexoResponseResult.Failure);
            }
        }
    }

    public class CustomerDigitStringResult : NexoRequestResult
    {
        public string DigitString { get; set; }

        public override string ResponseContent
        {
            get => base.ResponseContent;
            set
            {
                // Follows the same pattern as CustomerConfirmationResult and repeats the base
                // parsing, because the result sits under InputResult.
                responseContent = value;
                responseMsg = new NexoMessage();
                responseMsg.Payload = System.Text.Encoding.UTF8.GetBytes(value);
                Xml = XDocument.Parse(value).Root;
                string responseType = Xml.XPathSelectElement("./MessageHeader").Attribute("MessageCategory").Value + "Response";
                string xmlResult = Xml.XPathSelectElement("./" + responseType + "/InputResult/Response").Attribute("Result").Value;
                ResponseResult = (xmlResult == NexoResponseResult.Success.ToString() ? NexoResponseResult.Success : NexoResponseResult.Failure);
                if (ResponseResult == NexoResponseResult.Success)
                {
                    XElement inputContent = Xml.XPathSelectElement("./" + responseType + "/InputResult/Input/DigitInput");
                    if (inputContent != null)
                    {
                        DigitString = inputContent.Value;
                    }
                    else
                    {
                        // A Success without DigitInput is downgraded to Failure. ErrorCondition
                        // was emptied by the Success assignment and stays empty.
                        ResponseResult = NexoResponseResult.Failure;
                    }
                }
            }
        }


    }

    class LoginRequestResult : NexoRequestResult
    {
        public string SoftwareVersion { get; set; }
        public string SerialNumber { get; set; }

        public string TerminalEnvironment { get; set; }

        public override string ResponseContent
        {
            get => base.ResponseContent;
            set {
                base.ResponseContent = value;
                // On Success, all three values are read from fixed LoginResponse paths, and a
                // missing POISoftware, POITerminalData or attribute throws. On Failure the three
                // properties stay null.
                if (ResponseResult == NexoResponseResult.Success)
                {
                    SoftwareVersion = Xml.XPathSelectElement("./LoginResponse/POISystemData/POISoftware").Attribute("SoftwareVersion").Value;
                    SerialNumber = Xml.XPathSelectElement("./LoginResponse/POISystemData/POITerminalData").Attribute("POISerialNumber").Value;
                    TerminalEnvironment = Xml.XPathSelectElement("./LoginResponse/POISystemData/POITerminalData").Attribute("TerminalEnvironment").Value;
                }
            }
        }
    }

    public class OpenResult : NexoRequestResult
    {
        /// <summary>Effective Result Value of the last OpenRequest</summary>
        public ResponseResult Result
        {
            // The mapping works both ways and only Success maps to Success, so setting Result to
            // Success also empties ErrorCondition through ResponseResult.
            get { return (ResponseResult == NexoResponseResult.Success ? QuaroLin.ResponseResult.Success : QuaroLin.ResponseResult.Failure); }
            internal set { ResponseResult = (value == QuaroLin.ResponseResult.Success ? NexoResponseResult.Success : NexoResponseResult.Failure); }
        }

        public string Text { get { return ResponseText; } internal set { ResponseText = value; } }

        public string SoftwareVersion { get; set; }
        public string SerialNumber { get; set; }

        public TerminalEnvironment Environment { get; set; }

        public override string ResponseContent
        {
            get => base.ResponseContent;
            set
            {
                base.ResponseContent = value;
                // Unlike LoginRequestResult, each block is optional here: a missing POISoftware or
                // POITerminalData leaves its properties unchanged. An element that is present but
                // lacks its attributes still throws.
                if (ResponseResult == NexoResponseResult.Success)
                {
                    XElement p = Xml.XPathSelectElement("./" + responseType + "/POISystemData/POISoftware");
                    if (p != null)
                    {
                        SoftwareVersion = p.Attribute("SoftwareVersion").Value;
                    }
                    XElement pt = Xml.XPathSelectElement("./" + responseType + "/POISystemData/POITerminalData");
                    if (pt != null)
                    {
                        SerialNumber = pt.Attribute("POISerialNumber").Value;
                        // Enum.Parse here is case-sensitive and throws ArgumentException for a
                        // name that is not a TerminalEnvironment member.
                        Environment = (TerminalEnvironment)Enum.Parse(typeof(TerminalEnvironment), pt.Attribute("TerminalEnvironment").Value);
                    }
                }
            }
        }
    }

    /// <summary>
    /// GetPaymentInstrument Result
    /// </summary>
    /// <seealso cref="QuaroLin.CardAcquisitionResult" />
    public class GetPaymentInstrumentResult : CardAcquisitionResult
    {
        /// <summary>Effective Result Value of the last request</summary>
        public NexoResponseResult Result { get { return ResponseResult; } }

        /// <summary>
        /// Read-only views of ResponseText and ResponseResult. They are filled by the inherited
        /// CardAcquisitionResult parsing.
        /// </summary>
        public string Text { get { return ResponseText; } }
    }

    /// <summary>
    /// Adds nothing; all parsing is inherited from CardAcquisitionResult.
    /// </summary>
    internal class PaymentInstrumentResult : GetPaymentInstrumentResult
    {
    }

    /// <summary>
    /// Result of a payment. Besides the base outcome, it decodes the Base64 JSON receipts and
    /// copies amounts, references and card details from the XML. It renders receipts through the
    /// formatters and, on Success, builds OriginalTransaction.
    /// </summary>
    public class PaymentRequestResult : NexoRequestResult
    {
        #region Members
        /// <summary>
        /// Gets or sets the signature block.
        /// </summary>
        /// <value>
        /// The signature block.
        /// </value>
        public SignatureBlock SignatureBlock { get; set; } = SignatureBlock.None;

        /// <summary>
        /// Gets or sets the APM reference.
        /// </summary>
        /// <value>
        /// The APM reference.
        /// </value>
        public string APMReference { get; set; } = string.Empty;

        /// <summary>
        /// Gets or sets the type of the APM.
        /// </summary>
        /// <value>
        /// The type of the APM.
        /// </value>
        public string APMType { get; set; } = string.Empty;

        /// <summary>
        /// Gets the allowed products.
        /// </summary>
        /// <value>
        /// The allowed products.
        /// </value>
        public List<string> AllowedProducts { get; internal set; } = new List<string>();
        #endregion Members

        #region Properties
        /// <summary>Customer receipt as JSON.</summary>
        public JObject CustomerReceiptData { get; set; }
        
        /// <summary>Merchant receipt as JSON.</summary>
        public JObject MerchantReceiptData { get; set; }

        /// <summary>PaymentType of the current PaymentResponse.</summary>
        public PaymentRequestResultTypes PaymentType { get; internal set; }
        
        /// <summary>The reciept with LORBEVEL formatting.</summary>
        public string FormattedReceipt { get; set; }

        /// <summary>Base64 string with eftpos reciept as bitmap.</summary>
        public string ReceiptBlob { get; protected set; }

        /// <summary>Base64 string with eftpos reciept as bitmap.</summary>
        public string ReceiptBlobNoHeader { get; protected set; }
        /// <summary>Base64 string with eftpos merchant reciept as bitmap. will be null if no merchant reciept data exists in response</summary>
        public string MerchantReceiptBlob { get; protected set; }
        /// <summary>Base64 string with eftpos merchant reciept as bitmap. will be null if no merchant reciept data exists in response</summary>
        public string MerchantReceiptBlobNoHeader { get; protected set; }

        /// <summary>CardAcquisitionNumber.</summary>
        public string CNA { get; internal set; }
        
        /// <summary>PAN.</summary>
        public string PAN { get; internal set; }
        
        /// <summary>Reference of last response.</summary>
        public string Reference { get; internal set; }
        
        /// <summary>Receiptnumber of the last response.</summary>
        public string ReceiptNumber { get; internal set; }
        
        /// <summary>Product name of the last response.</summary>
        public string ProductName { get; internal set; }
        
        /// <summary>Choosen tipamount.</summary>
        public decimal TipAmount { get; internal set; }
        
        /// <summary>Requested amount.</summary>
        public decimal Amount { get; internal set; }
        
        /// <summary>Approval code.</summary>
        public string ApprovalCode { get; internal set; }
        
        /// <summary>TimeStamp of the last response.</summary>
        public string TimeStamp { get; internal set; }
        
        /// <summary>Settlement Data.</summary>
        public JObject SettlementData { get; internal set; }

        /// <summary>Used in reversals to output the tag for original transaction.</summary>
        public XElement OriginalTransaction { get; set; }

        /// <summary>
        /// Passed to every formatter. It must be set before ResponseContent, because the receipts
        /// are rendered inside that setter.
        /// </summary>
        public string UICulture { get; set; }

        /// <summary>
        /// Returns the flag read from the cashier receipt JSON in ResponseContent. It stays false
        /// when there is no cashier receipt.
        /// </summary>
        public bool IsCVMSignature
        {
            get => iscvmsignature;
            internal set
            {

            }
        }
        #endregion Properties

        bool iscvmsignature = false;

        /// <summary>
        /// Set by getProductName for the BankAxept and DanKort brands, and read by ProduceReceipt
        /// to choose ReceiptFormatterBAX. Nothing here resets it, so it stays true for later
        /// content.
        /// </summary>
        protected bool useReceiptString { get; set; } = false;

        #region Methods
        public override string ResponseContent
        {
            get => base.ResponseContent;
            // The steps must run in this order. The base parsing gives Xml, responseType and
            // ErrorCondition, and handleErrorCondition needs ErrorCondition. parseReceiptData
            // fills both receipt objects, which the CVM lookup and getPAN read. getProductName
            // sets useReceiptString before ProduceReceipt reads it. Without a CustomerReceipt,
            // everything after the CVM flag is skipped and the card and amount properties keep
            // their defaults.
            set
            {
                base.ResponseContent = value;
                handleErrorCondition();
                parseReceiptData();
                if (MerchantReceiptData != null)
                {
                    // The token is cast straight to bool, so the cashier receipt JSON must contain
                    // Merchant.Mandatory.Payment.SignatureBlock as a boolean.
                    iscvmsignature = (bool)MerchantReceiptData.SelectToken("Merchant.Mandatory.Payment.SignatureBlock");
                }
                if (CustomerReceiptData != null)
                {
                    PaymentType = getPaymentType();
                    ReceiptNumber = getReceiptNumber();
                    Reference = getReference();
                    Amount = getAmount();
                    TipAmount = getTipAmount();
                    ApprovalCode = getApprovalCode();
                    TimeStamp = getTimeStamp();
                    ProductName = getProductName();
                    PAN = getPAN();
                    XElement payInatData = Xml.XPathSelectElement("./" + responseType + "/PaymentResult/PaymentInstrumentData");
                    if (payInatData != null)
                    {
                        // Only the Card instrument type fills CNA; other types leave it unchanged.
                        // A card without PaymentToken gets an empty string.
                        switch (payInatData.Attribute("PaymentInstrumentType").Value)
                        {
                            case "Card":
                                CNA = payInatData.XPathSelectElement("CardData/PaymentToken") != null ? payInatData.XPathSelectElement("CardData/PaymentToken").Attribute("TokenValue").Value : string.Empty;
                                break;
                        }
                    }
                    // APM data is looked up only under Cardholder.Optional.ApmReceipt. The string
                    // casts give null when PaymentReceiptId or SelectedPaymentInstrument is
                    // missing.
                    JToken apmReceipt = null;
                    if (CustomerReceiptData.ContainsKey("Cardholder"))
                    {
                        JToken cardholderData = CustomerReceiptData.SelectToken("Cardholder");
                        apmReceipt = cardholderData.SelectToken("Optional.ApmReceipt");
                    }
                    if (apmReceipt != null)
                    {
                        APMReference = (string)apmReceipt.SelectToken("PaymentReceiptId");
                        APMType = (string)apmReceipt.SelectToken("SelectedPaymentInstrument");
                    }
                    // Runs last because it needs useReceiptString from getProductName and
                    // UICulture from the caller.
                    ProduceReceipt();
                }
            }
        }

        internal PaymentRequestResultTypes getPaymentType()
        {
            // A response without a PaymentResult element is treated as a Reversal. Otherwise the
            // PaymentType attribute must name a PaymentRequestResultTypes member, or Enum.Parse
            // throws.
            XElement payRes = Xml.XPathSelectElement("./" + responseType + "/PaymentResult");
            return (payRes == null ? PaymentRequestResultTypes.Reversal : (PaymentRequestResultTypes)Enum.Parse(typeof(PaymentRequestResultTypes), payRes.Attribute("PaymentType").Value));
        }

        internal string getReference()
        {
            // Sale-side reference; empty when the response has no SaleTransactionID.
            XElement saleData = Xml.XPathSelectElement("./" + responseType + "/SaleData/SaleTransactionID");
            return saleData != null ? saleData.Attribute("TransactionID").Value : string.Empty;
        }

        internal string getReceiptNumber()
        {
            // Terminal-side TransactionID, stored as ReceiptNumber. getTimeStamp and
            // ProduceReceipt read the same element.
            XElement poiData = Xml.XPathSelectElement("./" + responseType + "/POIData/POITransactionID");
            return poiData != null ? poiData.Attribute("TransactionID").Value : string.Empty;
        }

        internal decimal getAmount()
        {
            XElement amtData = Xml.XPathSelectElement("./" + responseType + "/PaymentResult/AmountsResp");
            // Parsed with the invariant culture, so "12.50" gives 12.50 on any machine. A missing
            // AmountsResp gives zero, while a missing AuthorizedAmount attribute throws.
            return amtData != null ? decimal.Parse(amtData.Attribute("AuthorizedAmount").Value, CultureInfo.InvariantCulture) : 0.00M;
        }

        internal string getApprovalCode()
        {
            XElement appCode = Xml.XPathSelectElement("./" + responseType + "/PaymentResult/PaymentAcquirerData/ApprovalCode");
            // Empty string when the acquirer data has no ApprovalCode.
            return appCode != null ? appCode.Value : string.Empty;
        }

        internal string getTimeStamp()
        {
            XElement tsData = Xml.XPathSelectElement("./" + responseType + "/POIData/POITransactionID");
            return tsData != null ? tsData.Attribute("TimeStamp").Value : string.Empty;
        }

        /// <summary>
        /// Tries the XML first: the brand is the part after the comma in PaymentBrand, so
        /// "4,DanKort" gives "DanKort" and switches on useReceiptString. Without CardData, the name
        /// comes from the first child of CardSchemeName in the customer receipt JSON. The result is
        /// an empty string when that JSON has no CardDetails.
        /// </summary>
        internal string getProductName()
        {
            string ret = string.Empty;
            XElement cardData = Xml.XPathSelectElement("./" + responseType + "/PaymentResult/PaymentInstrumentData/CardData");
            if (cardData != null)
            {
                string val = cardData.Attribute("PaymentBrand").Value;
                if (val != null)
                {
                    string[] s = val.Split(',');
                    // Using Report Parsing, otherwise a .dll have to be used on merchants terminals.
                    if ((s[1] == "BankAxept") || ((s[1] == "DanKort")))
                        useReceiptString = true;
                    ret = s[1];
                }
            }
            else
            {
                JToken cardHolder = CustomerReceiptData.SelectToken("Cardholder.Mandatory.CardDetails");
                if (cardHolder != null)
                    ret = (string)cardHolder.SelectToken("CardSchemeName").First;
            }
            return ret;
        }

        /// <summary>
        /// Uses MaskedPAN from CardData when present. Otherwise it reads CardDetails from the
        /// merchant receipt, then from the customer receipt. If both receipts lack CardDetails,
        /// cardHolder stays null and the final lookup throws.
        /// </summary>
        internal string getPAN()
        {
            string ret = string.Empty;
            XElement cardData = Xml.XPathSelectElement("./" + responseType + "/PaymentResult/PaymentInstrumentData/CardData");
            if (cardData != null)
            {
                ret = cardData.Attribute("MaskedPAN").Value;
            }
            else
            {
                JToken cardHolder = null;
                if (MerchantReceiptData != null)
                {
                    cardHolder = MerchantReceiptData.SelectToken("Merchant.Mandatory.CardDetails");
                }
                if (cardHolder == null)
                {
                    cardHolder = CustomerReceiptData.SelectToken("Cardholder.Mandatory.CardDetails");
                }

                ret = (string)cardHolder.SelectToken("PrimaryAccountNumber");
            }
            return ret;
        }

        /// <summary>
        /// Acts only on a PaymentRestriction condition: every AllowedProductCode below CardData is
        /// added to AllowedProducts, keeping duplicates and appending to earlier entries. An
        /// ErrorCondition text that is not an ErrorConditions name makes Enum.Parse throw. The
        /// empty string set on Success skips the check.
        /// </summary>
        internal override void handleErrorCondition()
        {
            base.handleErrorCondition();
            if (!string.IsNullOrEmpty(ErrorCondition))
            {
                if (ErrorConditions.PaymentRestriction == (ErrorConditions)Enum.Parse(typeof(ErrorConditions), ErrorCondition))
                {
                    XElement productdata = Xml.XPathSelectElement("./" + responseType + "/PaymentResult/PaymentInstrumentData/CardData");
                    if (productdata != null)
                    {
                        foreach (XElement el in productdata.Descendants("AllowedProductCode"))
                        {
                            AllowedProducts.Add(el.Value);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Decodes the customer receipt again, then picks a formatter. ReceiptFormatterAPM is used
        /// when the JSON has Cardholder.Optional.ApmReceipt, ReceiptFormatterBAX when
        /// useReceiptString is set, and ReceiptFormatter(24) otherwise. Nothing is rendered when
        /// the response has no PaymentReceipt or no CustomerReceipt text.
        /// </summary>
        internal void ProduceReceipt()
        {
            XElement paymentReceipt = Xml.XPathSelectElement("./" + responseType + "/PaymentReceipt");
            if (paymentReceipt != null)
            {
                string receiptData = getReceiptData("CustomerReceipt");
                if (!string.IsNullOrEmpty(receiptData))
                {
                    CustomerReceiptData = JObject.Parse(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(receiptData)));
                    XElement payInatData = Xml.XPathSelectElement("./" + responseType + "/PaymentResult/PaymentInstrumentData");
                    JToken apmReceipt = null;
                    if (CustomerReceiptData.ContainsKey("Cardholder"))
                    {
                        JToken cardholderData = CustomerReceiptData.SelectToken("Cardholder");
                        apmReceipt = cardholderData.SelectToken("Optional.ApmReceipt");
                    }
                    if (apmReceipt != null)
                    {
                        ReceiptFormatterAPM rfapm = new ReceiptFormatterAPM(24)
                        {
                            Data = CustomerReceiptData,
                            UICulture = UICulture
                        };
                        rfapm.BuildReceipt();
                        FormattedReceipt = rfapm.ToString();
                        ReceiptBlob = rfapm.Blob(true);
                        ReceiptBlobNoHeader = rfapm.Blob(true);
                    }
                    else
                    {
                        ReceiptFormatter rf;
                        if (useReceiptString)
                        {
                            rf = new ReceiptFormatterBAX()
                            {
                                ErrorCondition = ErrorCondition,
                                Data = CustomerReceiptData,
                                UICulture = UICulture
                            };
                        }
                        else
                        {
                            rf = new ReceiptFormatter(24)
                            {
                                ErrorCondition = ErrorCondition,
                                Data = CustomerReceiptData,
                                UICulture = UICulture
                            };
                        }
                        // BuildReceipt must run before ToString, Blob or SignatureBlock are read.
                        // Blob(true) and Blob(false) fill ReceiptBlob and ReceiptBlobNoHeader.
                        rf.BuildReceipt();
                        if (rf.SignatureBlock == true)
                        {
                            SignatureBlock = SignatureBlock.Customer;
                        }
                        FormattedReceipt = rf.ToString();
                        ReceiptBlob = rf.Blob(true);
                        ReceiptBlobNoHeader = rf.Blob(false);
                        if (MerchantReceiptData != null)
                        {
                            // The same formatter is reused for the merchant receipt, so a
                            // signature block there replaces Customer with Merchant.
                            rf.Data = MerchantReceiptData;
                            rf.BuildReceipt();
                            if (rf.SignatureBlock == true)
                            {
                                SignatureBlock = SignatureBlock.Merchant;
                            }
                        }
                        MerchantReceiptBlob = rf.Blob(true);
                        MerchantReceiptBlobNoHeader = rf.Blob(false);
                    }
                }
            }
            // On Success, the header's SaleID and POIID and the POITransactionID values are copied
            // into OriginalTransaction. All four must be present or this block throws.
            if (ResponseResult == NexoResponseResult.Success)
            {
                string saleId = Xml.XPathSelectElement("./MessageHeader").Attribute("SaleID").Value;
                string poiId = Xml.XPathSelectElement("./MessageHeader").Attribute("POIID").Value;
                string transId = Xml.XPathSelectElement("./" + responseType + "/POIData/POITransactionID").Attribute("TransactionID").Value;
                string timeStamp = Xml.XPathSelectElement("./" + responseType + "/POIData/POITransactionID").Attribute("TimeStamp").Value;
                OriginalTransaction = new XElement("OriginalPOITransaction", 
                    new XAttribute("SaleID", saleId), 
                    new XAttribute("POIID", poiId),
                    new XElement("POITransactionID",
                        new XAttribute("TransactionID", transId),
                        new XAttribute("TimeStamp", timeStamp)
                        )
                    );
            }
        }

        private decimal getTipAmount()
        {
            decimal ret = decimal.Zero;
            if (CustomerReceiptData != null)
            {
                XElement amtResp = Xml.XPathSelectElement(responseType + "/PaymentResult/AmountsResp");
                if (amtResp != null)
                {
                    XAttribute xamt = amtResp.Attribute("TipAmount");
                    if (xamt != null)
                    {
                        // Round trip: parsed with the invariant culture, then formatted and parsed
                        // again in the current culture. "5.50" gives 5.50 again whether the
                        // current decimal separator is a point or a comma.
                        string s = decimal.Parse(xamt.Value, CultureInfo.InvariantCulture).ToString(CultureInfo.CurrentCulture);
                        ret = decimal.Parse(s);
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// The cashier receipt goes to MerchantReceiptData and the customer receipt to
        /// CustomerReceiptData. Each is Base64-decoded, read as UTF-8 and parsed as JSON. A missing
        /// receipt leaves its property unchanged, and invalid Base64 or JSON throws.
        /// </summary>
        private void parseReceiptData()
        {
            string receiptData = getReceiptData("CashierReceipt");
            if (!string.IsNullOrEmpty(receiptData))
            {
                MerchantReceiptData = JObject.Parse(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(receiptData)));
            }
            receiptData = getReceiptData("CustomerReceipt");
            if (!string.IsNullOrEmpty(receiptData))
            {
                CustomerReceiptData = JObject.Parse(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(receiptData)));
            }
        }

        /// <summary>
        /// Returns the OutputText of the first PaymentReceipt whose DocumentQualifier equals type,
        /// or an empty string when none matches. Only InvalidOperationException is caught and
        /// printed to debug output; other exceptions leave the method.
        /// </summary>
        private string getReceiptData(string type)
        {
            string ret = string.Empty;
            try
            {
                IEnumerable<XElement> paymentReceipts = Xml.XPathSelectElements("./" + responseType + "/PaymentReceipt");
                if (paymentReceipts != null)
                {
                    foreach (XElement receipt in paymentReceipts)
                    {
                        if (receipt.Attribute("DocumentQualifier").Value == type)
                        {
                            ret = receipt.XPathSelectElement("./OutputContent/OutputText").Value;
                            break;
                        }
                    }
                }
            }
            catch (InvalidOperationException ioex)
            {
                Debug.Print("Cannot parse XML: " + ioex.Message);
            }
            return ret;
        }
        #endregion Methods

    }

    /// <summary>
    /// Result for the ReversalRequest method
    /// </summary>
    public class ReversalRequestResult : NexoRequestResult
    {
        #region Properties
        /// <summary>Customer receipt as JSON.</summary>
        public JObject CustomerReceiptData { get; set; }

        /// <summary>The reciept with LORBEVEL formatting.</summary>
        public string FormattedReceipt { get; set; }

        /// <summary>Base64 string with eftpos reciept as bitmap.</summary>
        public string ReceiptBlob { get; set; }

        /// <summary>Base64 string with eftpos reciept as bitmap.</summary>
        public string ReceiptBlobNoHeader { get; set; }

        /// <summary>
        /// Set before ResponseContent for it to affect the rendered receipt.
        /// </summary>
        public string UICulture { get; set; }
        #endregion Properties

        #region Methods
        public override string ResponseContent
        {
            get => base.ResponseContent;
            set
            {
                base.ResponseContent = value;
                // A reversal receipt is rendered only on Success and only when a PaymentReceipt
                // exists. The first receipt's OutputText is decoded whatever its
                // DocumentQualifier, and ReceiptFormatter(24) is used every time.
                if (ResponseResult == NexoResponseResult.Success)
                {
                    if (Xml.XPathSelectElement("./ReversalResponse/PaymentReceipt") != null)
                    {
                        string receiptData = Xml.XPathSelectElement("./ReversalResponse/PaymentReceipt/OutputContent/OutputText").Value;
                        CustomerReceiptData = JObject.Parse(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(receiptData)));

                        ReceiptFormatter rf = new ReceiptFormatter(24)
                        {
                            UICulture = UICulture,
                            Data = CustomerReceiptData
                        };
                        rf.BuildReceipt();
                        FormattedReceipt = rf.ToString();
                        ReceiptBlob = rf.Blob(true);
                        ReceiptBlobNoHeader = rf.Blob(false);
                    }
                }
            }
        }
        #endregion Methods
    }

    /// <summary>
    /// Result for the TransactionStatusRequest method
    /// </summary>
    /// <seealso cref="QuaroLin.PaymentRequestResult" />
    public class TransactionStatusResult : PaymentRequestResult
    {
        #region TransactionResults
        public enum TransactionResults
        {
            PaymentApproved,
            RefundApporved,
            PaymentRejected,
            RefundRejected,
            ReversalMade,
            ReversalRejected
        }
        #endregion TransactionResults

        /// <summary>
        /// Cache returned by TransactionResult. It starts at the zero member, PaymentApproved.
        /// </summary>
        TransactionResults transactionResult;

        #region Properties
        /// <summary>
        /// Gets the transaction result of the status request
        /// </summary>
        /// <value>
        /// The transaction result.
        /// </value>
        public TransactionResults TransactionResult
        {
            get
            {
                // Recomputed from Xml on each read. For PaymentResponse, the outcome and
                // PaymentType combine: Success with Normal gives PaymentApproved, and Failure with
                // any other type gives RefundRejected. For ReversalResponse only the outcome
                // counts. Any other responseType returns the cached value, and reading before
                // ResponseContent is set throws because Xml is null.
                string xmlResult = Xml.XPathSelectElement("./" + responseType + "/Response").Attribute("Result").Value;
                switch (responseType)
                {
                    case "PaymentResponse":
                        string xmlPaymentType = Xml.XPathSelectElement("./PaymentResponse/PaymentResult").Attribute("PaymentType").Value;
                        transactionResult = (xmlResult == NexoResponseResult.Success.ToString() ? (xmlPaymentType == Nexo.PaymentTypes.Normal.ToString() ? TransactionResults.PaymentApproved : TransactionResults.RefundApporved) : (xmlPaymentType == Nexo.PaymentTypes.Normal.ToString() ? TransactionResults.PaymentRejected : TransactionResults.RefundRejected));
                        break;
                    case "ReversalResponse":
                        transactionResult = (xmlResult == NexoResponseResult.Success.ToString() ? TransactionResults.ReversalMade : TransactionResults.ReversalRejected);
                        break;
                    default:
                        break;
                }
                return transactionResult;
            }
        }
        #endregion Properties
        #region Methods
        public override string ResponseContent
        {
            get => base.ResponseContent;
            set
            {
                base.ResponseContent = value;
                // Forces Success after the full PaymentRequestResult parsing, which also empties
                // ErrorCondition. The receipts and handleErrorCondition have already seen the
                // response's own result, and the looked-up transaction's status is read from
                // TransactionResult.
                ResponseResult = NexoResponseResult.Success;
            }
        }
        #endregion Methods
    }

    internal class TransmitRequestHandlerResult
    {
    }
}
