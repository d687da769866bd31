/*
 * Maps a terminal's JSON transaction reply onto typed objects through Newtonsoft JsonProperty
 * names, several of which differ from the C# property names. WorldlineHelper reads
 * TransactionStatus and Receipt.Merchant.Text from it.
 */
using Newtonsoft.Json;

namespace DagsAvslut
{
    public class WorldlineResponse
    {
        [JsonProperty("transactionId")]
        public long TransactionId { get; set; }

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

        /// <summary>
        /// Declined counts as canceled too. Any other outcome, including null, returns false.
        /// </summary>
        public bool IsCanceled() => TransactionStatus == WorldlineTransactionStatus.Cancelled ||
                                    TransactionStatus == WorldlineTransactionStatus.Declined;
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
        /// Receives the "plain" receipt text, which WorldlineHelper strips of tabs before printing.
        /// </summary>
        [JsonProperty("plain")]
        public string Text { get; set; }
    }

    public class WorldlineTransactionStatus
    {
        /// <summary>
        /// Outcome strings that transactionOutcome is compared against by value.
        /// </summary>
        public static string Approved = "Approved";
        public static string Cancelled = "Cancelled";
        public static string Declined = "Declined";
    }
}
