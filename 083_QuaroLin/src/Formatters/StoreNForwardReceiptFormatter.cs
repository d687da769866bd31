/*
 * Turns the text at formattedSFReport.formattedReceipt into left-aligned receipt rows, one per
 * line. If either key is missing, no rows are added.
 */
using System;
using Newtonsoft.Json.Linq;
using NLog;
using QuaroLin.Resources;
using System.Globalization;
using System.Threading;

namespace QuaroLin.Formatters
{
    internal class StoreNForwardReceiptFormatter : ReceiptFormatter
    {
        public StoreNForwardReceiptFormatter(int width)
            : base(width)
        {
        }

        internal override void BuildReceipt()
        {
            // Sets the calling thread's UI culture from UICulture, and the setting stays in place
            // after BuildReceipt returns.
            Thread.CurrentThread.CurrentUICulture = new CultureInfo(UICulture);

            if (receiptData.ContainsKey("formattedSFReport"))
            {
                JToken printData = receiptData.SelectToken("formattedSFReport");
                var text = printData.SelectToken("formattedReceipt");
                if (text != null)
                {
                    // Splits on \n only, so CRLF text leaves a trailing \r on each row, and
                    // "A\nB\n" gives rows "A", "B" and an empty one.
                    string[] textArray = text.ToString().Split('\n');
                    foreach (string line in textArray)
                    {
                        Receipt.Add(new ReceiptRow(Width, line, "", ReceiptRow.Alignment.Left));
                    }
                }
            }
        }
    }
}
