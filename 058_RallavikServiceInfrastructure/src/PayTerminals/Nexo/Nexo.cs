/*
 * XML message model for a card payment terminal protocol, plus helpers that build requests and
 * turn responses into JSON. Outgoing messages are wrapped in SaleToPOIRequest: a MessageHeader
 * plus one body, whose element name XmlSerializer picks from the body's runtime type. Incoming
 * messages deserialize into SaleToPOIResponse, whose MessageBody becomes the NexoResponse subclass
 * that matches the element name. PaymentRequest.Create packs amount and id into TransactionID, and
 * PaymentResponse.GetCustomData parses that value back out. Receipts arrive as base64 bytes
 * holding JSON, which are scanned with Utf8JsonReader. NexoRetryPolicy resends busy failures and
 * refreshes the ServiceID of the request that the caller stored in the resilience context under
 * Key.
 */
using System.Globalization;
using System.Text.Json;
using System.Text.Json.Serialization;
using System.Xml;
using System.Xml.Serialization;
using Microsoft.Extensions.Configuration;
using Rallavik.Service.Domain.Utilities;
using Polly;
using Polly.Retry;
using Polly.Timeout;

namespace Rallavik.Service.Infrastructure.PayTerminals.Nexo;

/// <summary>
/// ServiceID comes from the UTC clock as "HHmmssfff", so 14:05:09.123 gives "140509123". It is
/// always nine digits, and it restarts at "000000000" each day.
/// </summary>
[XmlRoot("MessageHeader")]
public class MessageHeader
{
    [XmlAttribute("ProtocolVersion")]
    public string ProtocolVersion { get; set; }
    [XmlAttribute("MessageClass")]
    public MessageClass MessageClass { get; set; }
    [XmlAttribute("MessageCategory")]
    public MessageCategory MessageCategory { get; set; }
    [XmlAttribute("MessageType")]
    public MessageType MessageType { get; set; }
    [XmlAttribute("ServiceID")]
    public string ServiceID { get; set; }
    [XmlAttribute("POIID")]
    public string POIID { get; set; }
    [XmlAttribute("SaleID")]
    public string SaleID { get; set; }

    /// <summary>
    /// Every header built here is a Service Request with ProtocolVersion "3.1" and SaleID "1". Only
    /// the category and POIID vary.
    /// </summary>
    public static MessageHeader Create(MessageCategory messageCategory, string poiId)
    {
        return new MessageHeader
        {
            ProtocolVersion = "3.1",
            MessageClass = MessageClass.Service,
            MessageCategory = messageCategory,
            MessageType = MessageType.Request,
            POIID = poiId,
            SaleID = "1",
            ServiceID = DateTime.UtcNow.ToString("HHmmssfff")
        };
    }

    /// <summary>
    /// NexoRetryPolicy calls this before each retry, so a resent request carries the current clock
    /// time rather than the earlier attempt's ServiceID.
    /// </summary>
    public void GenerateNewServiceId()
    {
        ServiceID = DateTime.UtcNow.ToString("HHmmssfff");
    }
}

/// <summary>
/// Base type for response bodies. Its Response element carries the Result and ErrorCondition that
/// the retry predicate and the ToJson methods read.
/// </summary>
public abstract class NexoResponse
{
    [XmlElement("Response")]
    public Response Response { get; set; }
}

public static class NexoRetryPolicy
{
    /// <summary>
    /// The caller stores the outgoing request under this key in the ResiliencePropertyKey context.
    /// If it is absent, retries still happen but reuse the same ServiceID.
    /// </summary>
    public static readonly ResiliencePropertyKey<SaleToPOIRequest> Key = new("request");

    /// <summary>
    /// Retry is added first, so it is the outer strategy and the timeout applies to each attempt
    /// separately. That gives up to 5 attempts (1 plus 4 retries) with a fixed 1 s pause between
    /// them. The predicate only handles results, so a timeout exception is not retried.
    /// </summary>
    public static void AddFallback(this ResiliencePipelineBuilder<SaleToPOIResponse> builder, IConfiguration configuration)
    {
        builder.AddRetry(new RetryStrategyOptions<SaleToPOIResponse>
            {
                MaxRetryAttempts = 4,
                Delay = TimeSpan.FromSeconds(1),
                BackoffType = DelayBackoffType.Constant,
                ShouldHandle = new PredicateBuilder<SaleToPOIResponse>()
                    .HandleResult(result =>
                        result.MessageBody is not null &&
                        result.MessageBody.Response.Result == ResultCode.Failure &&
                        result.MessageBody.Response.ErrorCondition == ErrorCondition.Busy),
                OnRetry = args =>
                {
                    // This changes the stored request object in place, so whatever re-serializes
                    // that same instance for the next attempt sends the new ServiceID.
                    if (args.Context.Properties.TryGetValue(Key, out var request) && request is not null)
                    {
                        request.MessageHeader.GenerateNewServiceId();
                    }

                    return ValueTask.CompletedTask;
                }
            })
            .AddTimeout(new TimeoutStrategyOptions
            {
                Timeout = TimeSpan.FromMilliseconds(configuration.GetValue<int>("PaymentTerminals:HttpTimeout"))
            });
    }
}

/// <summary>
/// Adds the list of receipts that payment and reversal responses carry. PaymentReceipts must be
/// non-null before either receipt reader iterates it.
/// </summary>
public abstract class NexoTransactionResponse : NexoResponse
{
    [XmlElement("PaymentReceipt")]
    public List<PaymentReceipt> PaymentReceipts { get; set; }

    /// <summary>
    /// Takes the first receipt with the given qualifier and decodes its bytes as UTF-8 JSON. It
    /// finds the first "ReceiptString" property at any depth and joins that array's non-empty
    /// strings with the platform newline. With no matching receipt or no content it returns an
    /// empty string. Malformed JSON makes the reader throw JsonException.
    /// </summary>
    public string GetReceiptString(ReceiptType qualifier)
    {
        PaymentReceipt receipt = null;
        foreach (PaymentReceipt r in PaymentReceipts)
        {
            if (r.DocumentQualifier == qualifier)
            {
                receipt = r;
                break;
            }
        }

        // Early exit if no content is available
        if (receipt?.OutputContent?.OutputText is null)
            return string.Empty;

        // Use a Reader to inspect the content without allocating a string
        var reader = new Utf8JsonReader(receipt.OutputContent.OutputText);
        ReadOnlySpan<byte> targetArrayName = "ReceiptString"u8;
        var lines = new List<string>();

        while (reader.Read())
        {
            if (reader.TokenType == JsonTokenType.PropertyName && reader.ValueTextEquals(targetArrayName))
            {
                // Move to the start of the array [
                reader.Read();
                // If "ReceiptString" holds something other than an array, scanning stops and the
                // result is empty.
                if (reader.TokenType != JsonTokenType.StartArray) break;

                // Iterate through the array until the end ]
                while (reader.Read() && reader.TokenType != JsonTokenType.EndArray)
                {
                    // Non-string items in the array are skipped. Null and empty strings are
                    // dropped in the next check, so they produce no blank lines.
                    if (reader.TokenType == JsonTokenType.String)
                    {
                        string line = reader.GetString();
                        if (!string.IsNullOrEmpty(line))
                        {
                            // Replace any emojis in the string
                            line = line.Replace("☎", "Tel.");
                            lines.Add(line);
                        }
                    }
                }

                break; // Found and finished processing the array
            }
        }

        return string.Join(Environment.NewLine, lines);
    }
}

[XmlRoot("PaymentRequest")]
public class PaymentRequest
{
    [XmlElement("SaleData")]
    public SaleData SaleData { get; set; }
    [XmlElement("PaymentTransaction")]
    public PaymentTransaction PaymentTransaction { get; set; }
    [XmlElement("PaymentData")]
    public PaymentData PaymentData { get; set; }

    /// <summary>
    /// TransactionID packs the amount (two decimals, invariant culture) and the id as "amount,id":
    /// 149.5 and 42 give "149.50,42". GetCustomData depends on this comma-separated,
    /// exactly-two-part layout. Currency is SEK when the country setting is Sweden and NOK
    /// otherwise. A Refund sends the negated amount, -149.50, while TransactionID keeps "149.50".
    /// </summary>
    public static PaymentRequest Create(int initialTransactionId, decimal amount, PaymentType type)
    {
        return new PaymentRequest
        {
            SaleData = new SaleData
            {
                SaleTransactionID = new SaleTransactionID
                {
                    TransactionID = $"{amount.ToString("F2", CultureInfo.InvariantCulture)},{initialTransactionId.ToString(CultureInfo.InvariantCulture)}",
                    TimeStamp = DateTimeOffset.Now
                }
            },
            PaymentTransaction = new PaymentTransaction
            {
                AmountsReq = new AmountsReq
                {
                    Currency = CountrySettings.Current.Value == Country.Sweden ? "SEK" : "NOK",
                    RequestedAmount = type == PaymentType.Normal ? amount : -amount
                }
            },
            PaymentData = new PaymentData
            {
                PaymentType = type
            }
        };
    }
}

public class SaleData
{
    [XmlElement("SaleTransactionID")]
    public SaleTransactionID SaleTransactionID { get; set; }
    [XmlAttribute("TokenRequestedType")]
    public string TokenRequestedType { get; set; } = "Customer";
}

public class SaleTransactionID
{
    [XmlAttribute("TransactionID")]
    public string TransactionID { get; set; }
    [XmlAttribute("TimeStamp")]
    public DateTimeOffset TimeStamp { get; set; }
}

public class PaymentTransaction
{
    [XmlElement("AmountsReq")]
    public AmountsReq AmountsReq { get; set; }
}

public class AmountsReq
{
    [XmlAttribute("Currency")]
    public string Currency { get; set; }
    [XmlAttribute("RequestedAmount")]
    public decimal RequestedAmount { get; set; }
    /// <summary>
    /// Create never sets this, so requests built by it carry CashBackAmount 0.
    /// </summary>
    [XmlAttribute("CashBackAmount")] 
    public decimal CashBackAmount { get; set; }
}

public class PaymentData
{
    [XmlAttribute("PaymentType")]
    public PaymentType PaymentType { get; set; }
}

[XmlRoot("PaymentResponse")]
public class PaymentResponse : NexoTransactionResponse
{
    [XmlElement("SaleData")]
    public SaleData SaleData { get; set; }
    [XmlElement("POIData")]
    public POIData POIData { get; set; }
    [XmlElement("PaymentResult")]
    public PaymentResult PaymentResult { get; set; }

    /// <summary>
    /// Reads the first cashier receipt and looks for the first "SignatureBlock" property at any
    /// depth. It returns that property's value only when it is a JSON boolean; a missing receipt,
    /// missing property or non-boolean value gives false.
    /// </summary>
    public bool IsSignaturePurchase()
    {
        PaymentReceipt receipt = null;
        foreach (PaymentReceipt r in PaymentReceipts)
        {
            if (r.DocumentQualifier == ReceiptType.CashierReceipt)
            {
                receipt = r;
                break;
            }
        }

        // Early exit if no content is available
        if (receipt?.OutputContent?.OutputText is null)
            return false;

        // Use a Reader to inspect the content without allocating a string
        var reader = new Utf8JsonReader(receipt.OutputContent.OutputText);
        bool signatureRequired = false;
        ReadOnlySpan<byte> targetPropertyName = "SignatureBlock"u8;

        while (reader.Read())
        {
            if (reader.TokenType == JsonTokenType.PropertyName && reader.ValueTextEquals(targetPropertyName))
            {
                reader.Read(); // Move to the value
                if (reader.TokenType == JsonTokenType.True || reader.TokenType == JsonTokenType.False)
                {
                    signatureRequired = reader.GetBoolean();
                }
                break; // Found it, we're done
            }
        }

        return signatureRequired;
    }

    /// <summary>
    /// Uses the caller's amount and journalId instead of parsing TransactionID. The tuple is built
    /// as (journalId, amount) to match GetResponse's parameter order.
    /// </summary>
    public string ToJson(JsonSerializerOptions options, decimal amount, int journalId)
    {
        var data = (journalId, amount);
        return JsonSerializer.Serialize(GetResponse(data), options);
    }

    /// <summary>
    /// Takes amount and journalId from this response's own TransactionID via GetCustomData.
    /// </summary>
    public string ToJson(JsonSerializerOptions options)
    {
        var data = GetCustomData();
        return JsonSerializer.Serialize(GetResponse(data), options);
    }

    /// <summary>
    /// The anonymous object's property names become the JSON names, subject to the options' naming
    /// policy. Response must be non-null. The two receipts are rendered with GetReceiptString.
    /// </summary>
    private object GetResponse((int journalId, decimal amount) data)
    {
        return new
        {
            result = Response.Result,
            error = Response.ErrorCondition,
            message = Response.AdditionalResponse,
            customerReceipt = GetReceiptString(ReceiptType.CustomerReceipt),
            cashierReceipt = GetReceiptString(ReceiptType.CashierReceipt),
            acquirerPoiId = PaymentResult?.PaymentAcquirerData?.AcquirerPOIID,
            maskedPan = PaymentResult?.PaymentInstrumentData?.CardData?.MaskedPAN,
            customData = new
            {
                data.amount,
                data.journalId,
            }
        };
    }

    /// <summary>
    /// "149.50,42" parses to (42, 149.50). A TransactionID that does not split into exactly two
    /// parts gives (0, 0). Two parts that are not invariant-culture numbers throw FormatException.
    /// </summary>
    public (int journalId, decimal amount) GetCustomData()
    {
        string[] saleArgs = SaleData.SaleTransactionID.TransactionID.Split(',');
        decimal amount = saleArgs.Length == 2 ? decimal.Parse(saleArgs[0], CultureInfo.InvariantCulture) : 0;
        int journalId = saleArgs.Length == 2 ? int.Parse(saleArgs[1], CultureInfo.InvariantCulture) : 0;
        return (journalId, amount);
    }
}

public class POIData
{
    [XmlElement("POITransactionID")]
    public POITransactionID POITransactionID { get; set; }
}

public class POITransactionID
{
    [XmlAttribute("TransactionID")]
    public string TransactionID { get; set; }
    [XmlAttribute("TimeStamp")]
    public DateTimeOffset TimeStamp { get; set; }
}

public class AmountsResp
{
    [XmlAttribute("AuthorizedAmount")]
    public decimal AuthorizedAmount { get; set; }
}

public class PaymentReceipt
{
    [XmlAttribute("DocumentQualifier")]
    public ReceiptType DocumentQualifier { get; set; }
    [XmlElement("OutputContent")]
    public OutputContent OutputContent { get; set; }
}

public class OutputContent
{
    [XmlAttribute("OutputFormat")]
    public string OutputFormat { get; set; }
    /// <summary>
    /// XmlSerializer decodes the base64 text into these bytes. The receipt readers then treat them
    /// as UTF-8 JSON.
    /// </summary>
    [XmlElement("OutputText", DataType = "base64Binary")]
    public byte[] OutputText { get; set; }
}

public class PaymentResult
{
    [XmlAttribute("PaymentType")]
    public PaymentType PaymentType { get; set; }
    [XmlElement("PaymentInstrumentData")]
    public PaymentInstrumentData PaymentInstrumentData { get; set; }
    [XmlElement("AmountsResp")]
    public AmountsResp AmountsResp { get; set; }
    [XmlElement("PaymentAcquirerData")]
    public PaymentAcquirerData PaymentAcquirerData { get; set; }
}

public class PaymentInstrumentData
{
    [XmlAttribute("PaymentInstrumentType")]
    public string PaymentInstrumentType { get; set; }
    [XmlElement("CardData")]
    public CardData CardData { get; set; }
}

public class CardData
{
    [XmlAttribute("PaymentBrand")]
    public string PaymentBrand { get; set; }
    [XmlAttribute("MaskedPAN")]
    public string MaskedPAN { get; set; }
    [XmlAttribute("EntryMode")]
    public EntryMode EntryMode { get; set; }
    [XmlElement("PaymentToken")]
    public PaymentToken PaymentToken { get; set; }
}

public class PaymentToken
{
    [XmlAttribute("TokenRequestedType")]
    public string TokenRequestedType { get; set; }
    [XmlAttribute("TokenValue")]
    public string TokenValue { get; set; }
}

public class PaymentAcquirerData
{
    [XmlAttribute("MerchantID")]
    public string MerchantID { get; set; }
    [XmlAttribute("AcquirerPOIID")]
    public string AcquirerPOIID { get; set; }
    [XmlElement("ApprovalCode")]
    public string ApprovalCode { get; set; }
}

[XmlRoot("ReversalRequest")]
public class ReversalRequest
{
    [XmlAttribute("ReversalReason")]
    public ReversalReason ReversalReason { get; set; }
    [XmlElement("OriginalPOITransaction")]
    public OriginalTransaction OriginalTransaction { get; set; }

    /// <summary>
    /// Builds a MerchantCancel reversal that points at the payment by reusing its POITransactionID
    /// object (the same reference, not a copy). paymentResponse.POIData must be non-null.
    /// </summary>
    public static ReversalRequest Create(PaymentResponse paymentResponse, string saleId, string poiId)
    {
        return new ReversalRequest
        {
            ReversalReason = ReversalReason.MerchantCancel,
            OriginalTransaction = new OriginalTransaction
            {
                SaleID = saleId,
                POIID = poiId,
                POITransactionID = paymentResponse.POIData.POITransactionID
            }
        };
    }
}

public class OriginalTransaction
{
    [XmlAttribute("SaleID")]
    public string SaleID { get; set; }
    [XmlAttribute("POIID")]
    public string POIID { get; set; }
    [XmlElement("POITransactionID")]
    public POITransactionID POITransactionID { get; set; }
}

[XmlRoot("ReversalResponse")]
public class ReversalResponse : NexoTransactionResponse
{
    /// <summary>
    /// Receipts and result come from this reversal response, while amount and journalId are parsed
    /// from the original payment's TransactionID. Unlike PaymentResponse.ToJson, it has no
    /// acquirerPoiId or maskedPan.
    /// </summary>
    public string ToJson(JsonSerializerOptions options, PaymentResponse payment)
    {
        var customData = payment.GetCustomData();
        return JsonSerializer.Serialize(new
        {
            result = Response.Result,
            error = Response.ErrorCondition,
            message = Response.AdditionalResponse,
            customerReceipt = GetReceiptString(ReceiptType.CustomerReceipt),
            cashierReceipt = GetReceiptString(ReceiptType.CashierReceipt),
            customData = new
            {
                amount = customData.amount,
                journalId = customData.journalId,
            }
        }, options);
    }
}

[XmlRoot("SaleToPOIRequest")]
public class SaleToPOIRequest
{
    [XmlElement("MessageHeader")]
    public MessageHeader MessageHeader { get; set; }
    /// <summary>
    /// The runtime type of Request chooses which of these element names is written. A type not
    /// listed here cannot be serialized by XmlSerializer.
    /// </summary>
    [XmlElement("LoginRequest", typeof(LoginRequest))]
    [XmlElement("LogoutRequest", typeof(LogoutRequest))]
    [XmlElement("PaymentRequest", typeof(PaymentRequest))]
    [XmlElement("ReversalRequest", typeof(ReversalRequest))]
    [XmlElement("TransactionStatusRequest", typeof(TransactionStatusRequest))]
    [XmlElement("AbortRequest", typeof(AbortRequest))]
    public object Request { get; set; }
}

[XmlRoot("SaleToPOIResponse")]
public class SaleToPOIResponse
{
    [XmlElement("MessageHeader")]
    public MessageHeader MessageHeader { get; set; }
    /// <summary>
    /// The incoming element name picks which subclass fills MessageBody. Each listed type must
    /// derive from NexoResponse.
    /// </summary>
    [XmlElement("LoginResponse", typeof(LoginResponse))]
    [XmlElement("LogoutResponse", typeof(LogoutResponse))]
    [XmlElement("PaymentResponse", typeof(PaymentResponse))]
    [XmlElement("ReversalResponse", typeof(ReversalResponse))]
    [XmlElement("TransactionStatusResponse", typeof(TransactionStatusResponse))]
    public NexoResponse MessageBody { get; set; }
}

[XmlRoot("TransactionStatusRequest")]
public class TransactionStatusRequest
{
    /// <summary>
    /// Its attributes mirror MessageHeader fields, except MessageCategory, which is a plain string
    /// here rather than the enum.
    /// </summary>
    [XmlElement("MessageReference")]
    public MessageReference MessageReference { get; set; }
}

public class MessageReference
{
    [XmlAttribute("MessageCategory")]
    public string MessageCategory { get; set; }
    [XmlAttribute("ServiceID")]
    public string ServiceID { get; set; }
    [XmlAttribute("SaleID")]
    public string SaleID { get; set; }
    [XmlAttribute("POIID")]
    public string POIID { get; set; }
}

[XmlRoot("TransactionStatusResponse")]
public class TransactionStatusResponse : NexoResponse
{
    /// <summary>
    /// Wraps a header and a PaymentResponse, so a payment's result can be read from a status reply.
    /// </summary>
    [XmlElement("RepeatedMessageResponse")]
    public RepeatedMessageResponse RepeatedMessageResponse { get; set; }
}

public class RepeatedMessageResponse
{
    [XmlElement("MessageHeader")]
    public MessageHeader MessageHeader { get; set; }
    [XmlElement("PaymentResponse")]
    public PaymentResponse PaymentResponse { get; set; }
}

public enum MessageClass
{
    /// <summary>
    /// Each XmlEnum name equals the member name, so the XML text matches the C# names.
    /// </summary>
    [XmlEnum("Service")] Service,
    [XmlEnum("Device")] Device,
    [XmlEnum("Event")] Event,
}

public enum MessageCategory
{
    [XmlEnum("Login")] Login,
    [XmlEnum("Logout")] Logout,
    [XmlEnum("Payment")] Payment,
    [XmlEnum("Event")] Event,
    [XmlEnum("Abort")] Abort,
    [XmlEnum("EnableService")] EnableService,
    [XmlEnum("TransactionStatus")] TransactionStatus,
    [XmlEnum("Reversal")] Reversal,
    [XmlEnum("Input")] Input,
    [XmlEnum("Display")] Display,
    [XmlEnum("Admin")] Admin,
}

public enum MessageType
{
    [XmlEnum("Request")] Request,
    [XmlEnum("Response")] Response,
    [XmlEnum("Notification")] Notification,
}

public enum PaymentType
{
    [XmlEnum("Normal")] Normal,
    [XmlEnum("Refund")] Refund
}

public enum ReceiptType
{
    [XmlEnum("CashierReceipt")] CashierReceipt,
    [XmlEnum("CustomerReceipt")] CustomerReceipt
}

public enum ReversalReason
{
    [XmlEnum("CustomerCancel")] CustomerCancel,
    [XmlEnum("MerchantCancel")] MerchantCancel,
    [XmlEnum("UnableToConfirm")] UnableToConfirm,
}

public enum EntryMode
{
    [XmlEnum("ICC")] ICC,
    [XmlEnum("Contactless")] Contactless,
    [XmlEnum("Magstripe")] Magstripe,
}

/// <summary>
/// Without XmlEnum attributes, XmlSerializer still uses the member names as text. Failure is 0, the
/// enum's default value.
/// </summary>
public enum ResultCode
{
    Failure,
    Success
}

public enum ErrorCondition
{
    [XmlEnum("Aborted")] Aborted,
    /// <summary>
    /// Busy is the only condition the retry policy resends.
    /// </summary>
    [XmlEnum("Busy")] Busy,
    [XmlEnum("Cancel")] Cancel,
    [XmlEnum("DeviceOut")] DeviceOut,
    [XmlEnum("InsertedCard")] InsertedCard,
    [XmlEnum("InProgress")] InProgress,
    [XmlEnum("LoggedOut")] LoggedOut,
    [XmlEnum("MessageFormat")] MessageFormat,
    [XmlEnum("NotAllowed")] NotAllowed,
    [XmlEnum("NotFound")] NotFound,
    [XmlEnum("PaymentRestriction")] PaymentRestriction,
    [XmlEnum("Refusal")] Refusal,
    [XmlEnum("UnavailableDevice")] UnavailableDevice,
    [XmlEnum("UnavailableService")] UnavailableService,
    [XmlEnum("InvalidCard")] InvalidCard,
    [XmlEnum("UnreachableHost")] UnreachableHost,
    [XmlEnum("WrongPIN")] WrongPIN,
}
