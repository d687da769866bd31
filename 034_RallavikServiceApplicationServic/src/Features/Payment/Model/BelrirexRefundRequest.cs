/*
 * JSON body for a card refund. It is built like the payment request but adds the cardOnly and dcc
 * flags.
 */
using Newtonsoft.Json;
using System;

namespace Rallavik.Service.ApplicationServices.Features.Payment.Model;

public class BelrirexRefundRequest
{
    [JsonProperty("operationId")]
    public Guid OperationId { get; set; }
    [JsonProperty("amounts")]
    public BelrirexBase.Amount Amount { get; set; }
    [JsonProperty("cardOnly")]
    public bool CardOnly { get; set; }
    [JsonProperty("manualEntry")]
    public bool ManualEntry { get; set; }
    [JsonProperty("salesLocationId")]
    public string SalesLocationId { get; set; }
    [JsonProperty("printReceipt")]
    public bool PrintReceipt { get; set; }
    [JsonProperty("dcc")]
    public bool DynamicCurrency { get; set; }
    [JsonProperty("customData")]
    public BelrirexBase.CustomData CustomData { get; set; }

    /// <summary>
    /// Base is negated while the custom data keeps the amount as passed, so an amount of 100.5
    /// gives Base -100.5 and custom Amount "100.5". A null or empty operatorId becomes null.
    /// CardOnly is true, and manual entry, receipt printing and DynamicCurrency are false.
    /// </summary>
    public static BelrirexRefundRequest CreateRefundAsync(decimal amount, string operatorId, int initialJournalId, Guid operationId) => new()
    {
        OperationId = operationId,
        Amount = new BelrirexBase.Amount
        {
            Base = amount * -1
        },
        SalesLocationId = string.IsNullOrEmpty(operatorId) ? null : operatorId,
        CardOnly = true,
        ManualEntry = false,
        PrintReceipt = false,
        DynamicCurrency = false,
        CustomData = new BelrirexBase.CustomData
        {
            JournalId = initialJournalId.ToString(),
            Amount = amount.ToString(System.Globalization.CultureInfo.InvariantCulture),
        }
    };
}
