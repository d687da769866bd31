/*
 * Returns a receipt as plain text rather than building rows. Blob picks the Cardholder section
 * when present and the Merchant section otherwise. It then ends each element of
 * Optional.ReceiptString with CRLF, including the last one. Width is fixed at 24.
 */
using System.Text;
using Newtonsoft.Json.Linq;

namespace QuaroLin.Formatters
{
    internal class ReceiptFormatterBAX : ReceiptFormatter
    {
        public override string Blob(bool includeHeader=true)
        {
            JToken merchantOrCardholderReceipt;
            if (receiptData.ContainsKey("Cardholder"))
            {
                merchantOrCardholderReceipt = receiptData.SelectToken("Cardholder");
                cardholderReceipt = true;
            }
            else
                merchantOrCardholderReceipt = receiptData.SelectToken("Merchant");

            var receipt = new StringBuilder();
            var receiptString = merchantOrCardholderReceipt.SelectToken("Optional.ReceiptString");

            // A missing ReceiptString leaves a null token and the loop throws. Elements are
            // appended through ToString, so string values appear without JSON quotes.
            foreach (var receiptLine in receiptString)
            {
                receipt.Append(receiptLine);
                receipt.Append("\r\n");
            }

            return receipt.ToString();
        }
        public ReceiptFormatterBAX()
            : base(24)
        {

        }
    }
}
