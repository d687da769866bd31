using Newtonsoft.Json;
using WrapperWorldline;
using Xunit;

namespace PayTerminals.Tests
{
    /// <summary>
    /// A Worldline terminal's JSON reply to a payment, read the way WrapperWorldline reads it
    /// (JsonConvert into its WorldlineResponse): receipts, journal reference, and which outcomes
    /// the wrapper treats as cancelled. (WrapperWorldline.cs itself waits for OPUS.Global.)
    /// </summary>
    public class WorldlineResponseTests
    {
        private const string Reply = @"{
  ""transactionId"": ""T-77"", ""transactionOutcome"": ""{0}"", ""transactionType"": ""Purchase"",
  ""terminalResponse"": { ""id"": 0, ""description"": ""OK"" },
  ""approvalCode"": ""123456"", ""maskedPan"": ""************1234"", ""receiptNumber"": ""0042"",
  ""receipt"": { ""customer"": { ""shouldPrint"": true, ""plain"": ""KUNDKVITTO"" },
                 ""merchant"": { ""shouldPrint"": false, ""plain"": ""BUTIKSKVITTO"" } },
  ""customData"": { ""journalId"": 5511, ""amount"": 125.5 }
}";

        [Theory]
        [InlineData("Approved", false)]
        [InlineData("Declined", true)]
        [InlineData("Cancelled", true)]
        public void A_payment_reply_is_read_and_declined_or_cancelled_counts_as_cancelled(string outcome, bool cancelled)
        {
            var response = JsonConvert.DeserializeObject<WorldlineResponse>(Reply.Replace("{0}", outcome));

            Assert.Equal(cancelled, response.IsCanceled());
            Assert.Equal("************1234", response.CardNumber);
            Assert.Equal("KUNDKVITTO", response.Receipt.Customer.Text);
            Assert.False(response.Receipt.Merchant.ShouldPrint);
            Assert.Equal(5511, response.CustomData.JournalId);
            Assert.Equal(125.5, response.CustomData.Amount);
        }
    }
}
