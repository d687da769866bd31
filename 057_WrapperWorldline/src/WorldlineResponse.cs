/*
 * Maps a Worldline transaction reply in JSON onto plain objects through Newtonsoft.Json
 * attributes, filling WorldlineResponse and its nested terminal response, receipt and custom data
 * objects. Several property names differ from their JSON keys, such as maskedPan feeding
 * CardNumber. IsCanceled then checks the deserialized outcome against the strings in
 * WorldlineTransactionStatus.
 */
using Newtonsoft.Json;

namespace WrapperWorldline
{
    public class WorldlineResponse
    {
        [JsonProperty("transactionId")]
        public string TransactionId { get; set; }

        [JsonProperty("transactionOutcome")]
        public string TransactionStatus { get; set; }

        [JsonProperty("transactionType")]
        public string TransactionType { get; set; }

        [JsonProperty("terminalResponse")]
        public TerminalResponse Response { get; set; }

        [JsonProperty("approvalCode")]
        public string ApprovalCode { get; set; }

        [JsonProperty("maskedPan")]
        public string CardNumber { get; set; }

        [JsonProperty("receiptNumber")]
        public string ReceiptNumber { get; set; }

        [JsonProperty("receipt")]
        public Receipt Receipt { get; set; }

        [JsonProperty("customData")]
        public CustomData CustomData { get; set; }

        /// <summary>
        /// Returns true for both Cancelled and Declined outcomes. The string comparison is ordinal
        /// and case-sensitive, so "cancelled", null or Approved all give false.
        /// </summary>
        public bool IsCanceled()
        {
            return TransactionStatus == WorldlineTransactionStatus.Cancelled || TransactionStatus == WorldlineTransactionStatus.Declined;
        }
    }
    public class TerminalResponse
    {
        [JsonProperty("id")]
        public int Id { get; set; }

        [JsonProperty("description")]
        public string Description { get; set; }
    }
    public class Receipt
    {
        [JsonProperty("customer")]
        public ReceiptItem Customer { get; set; }

        [JsonProperty("merchant")]
        public ReceiptItem Merchant { get; set; }
    }

    public class ReceiptItem
    {
        [JsonProperty("shouldPrint")]
        public bool ShouldPrint { get; set; }

        /// <summary>
        /// Holds the receipt body from the JSON key "plain".
        /// </summary>
        [JsonProperty("plain")]
        public string Text { get; set; }
    }
    public class CustomData
    {
        [JsonProperty("journalId")]
        public int JournalId { get; set; }

        [JsonProperty("amount")]
        public double Amount { get; set; }
    }
    /// <summary>
    /// These values must match the transactionOutcome text exactly for IsCanceled to detect them.
    /// </summary>
    public class WorldlineTransactionStatus
    {
        public static string Approved = "Approved";
        public static string Cancelled = "Cancelled";
        public static string Declined = "Declined";
    }

}
