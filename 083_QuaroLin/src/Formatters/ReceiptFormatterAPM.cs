/*
 * Builds a row-by-row receipt from one JSON receipt section. BuildReceipt picks the Cardholder
 * section when present and the Merchant section otherwise. It then appends ReceiptRow entries to
 * the inherited Receipt list in a fixed order: acceptor header, acquirer number and time, receipt
 * number, an amount block, payment instrument, state line, reference and closing lines.
 * ReferenceToUse, when set before BuildReceipt runs, replaces the reference read from the data.
 */
using Newtonsoft.Json.Linq;
using QuaroLin.Resources;

namespace QuaroLin.Formatters
{
    internal class ReceiptFormatterAPM : ReceiptFormatter
    {
        /// <summary>
        /// When not null, this is printed as the Ref.nr value in place of
        /// Optional.ApmReceipt.PaymentReceiptId; an empty string still overrides.
        /// </summary>
        public string ReferenceToUse { get; set; }

        /// <summary>
        /// Width defaults to 24, goes to the base constructor, and is given to every row built
        /// below.
        /// </summary>
        public ReceiptFormatterAPM(int width = 24)
            : base(width)
        {

        }

        internal override void BuildReceipt()
        {
            JToken merchantOrCardholderReceipt;
            // Cardholder wins when both keys exist. cardholderReceipt is only assigned in this
            // branch, so a Merchant receipt keeps whatever value the field already had.
            if (receiptData.ContainsKey("Cardholder"))
            {
                merchantOrCardholderReceipt = receiptData.SelectToken("Cardholder");
                cardholderReceipt = true;
            }
            else
                merchantOrCardholderReceipt = receiptData.SelectToken("Merchant");

            // SelectToken returns null for a missing path, so this section and
            // Optional.CardAcceptor, Mandatory.Acquirer, Mandatory.Payment and Optional.ApmReceipt
            // must exist or the next dereference throws. Missing leaf fields cast to null strings
            // instead.
            var cardAcceptor = merchantOrCardholderReceipt.SelectToken("Mandatory.CardAcceptor");

            Receipt.Add(new ReceiptRow(Width, (string)cardAcceptor.SelectToken("Name"), "", ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, (string)cardAcceptor.SelectToken("Address1"), "", ReceiptRow.Alignment.Left));
            // Example: PostZipCode "11122" and TownCity "Stad" give "11122 Stad"; a missing
            // PostZipCode gives " Stad".
            string combined = (string)cardAcceptor.SelectToken("PostZipCode");
            combined += " " + (string)cardAcceptor.SelectToken("TownCity");
            Receipt.Add(new ReceiptRow(Width, combined, "", ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "Org nr: " + (string)cardAcceptor.SelectToken("OrganisationNumber"), "", ReceiptRow.Alignment.Left));
            var cardAcceptorOpt = merchantOrCardholderReceipt.SelectToken("Optional.CardAcceptor");
            Receipt.Add(new ReceiptRow(Width, texts.PHONE_NO, (string)cardAcceptorOpt.SelectToken("PhoneNumber"), ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, (string)cardAcceptor.SelectToken("BankAgentName"), "", ReceiptRow.Alignment.Left));

            var acquirer = merchantOrCardholderReceipt.SelectToken("Mandatory.Acquirer");
            Receipt.Add(new ReceiptRow(Width, "Butiksnr:", (string)acquirer.SelectToken("CardAcceptorNumber"), ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, (string)merchantOrCardholderReceipt.SelectToken("Mandatory.TimeStamp.DateOfPayment"), (string)merchantOrCardholderReceipt.SelectToken("Mandatory.TimeStamp.TimeOfPayment"), ReceiptRow.Alignment.Left));

            var apmPayment = merchantOrCardholderReceipt.SelectToken("Mandatory.Payment");
            Receipt.Add(new ReceiptRow(Width, "Kvittonr.: ", (string)apmPayment.SelectToken("ReceiptNumber"), ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));

            int transactionType;
            // TryParse fails on a null or non-numeric TransactionType, and the whole amount block,
            // including both TotalAmount rows, is then skipped.
            if (int.TryParse((string)apmPayment.SelectToken("TransactionType"), out transactionType))
            {
                Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));
                // Only code 0 gets a heading; any other parsed code still prints the blank rows
                // and amounts below without one.
                switch (transactionType)
                {
                    case 0: //Purchase
                        Receipt.Add(new ReceiptRow(Width, "KÖP", "", ReceiptRow.Alignment.Centered));
                        break;
                }

                Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));
                // TotalAmount appears twice, first labelled with the Currency value and then with
                // Totalt:.
                Receipt.Add(new ReceiptRow(Width, (string)apmPayment.SelectToken("Currency"), (string)apmPayment.SelectToken("TotalAmount"), ReceiptRow.Alignment.Left));
                Receipt.Add(new ReceiptRow(Width, "Totalt:", (string)apmPayment.SelectToken("TotalAmount"), ReceiptRow.Alignment.Left));
                Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));
            }

           var apmReceipt = merchantOrCardholderReceipt.SelectToken("Optional.ApmReceipt");
            Receipt.Add(new ReceiptRow(Width, (string)apmReceipt.SelectToken("SelectedPaymentInstrument"), "", ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));

            // Only COMPLETE and REVERSED add a status line. Any other or missing State adds
            // nothing, and the string match is case-sensitive.
            switch ((string)apmReceipt.SelectToken("State"))
            {
                case "COMPLETE":
                    Receipt.Add(new ReceiptRow(Width, "BETALNING GENOMFÖRD", "", ReceiptRow.Alignment.Centered));
                    break;
                case "REVERSED":
                    Receipt.Add(new ReceiptRow(Width, "RETUR GENOMFÖRD", "", ReceiptRow.Alignment.Centered));
                    break;
            }

            Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "Ref.nr:", ReferenceToUse!=null ? ReferenceToUse : (string)apmReceipt.SelectToken("PaymentReceiptId"), ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "", "", ReceiptRow.Alignment.Left));
            Receipt.Add(new ReceiptRow(Width, "SPARA KVITTOT", "", ReceiptRow.Alignment.Centered));

            // Added when cardholderReceipt is true, which the Cardholder branch above sets.
            if (cardholderReceipt)
                Receipt.Add(new ReceiptRow(Width, "KUNDENS EX.", "", ReceiptRow.Alignment.Centered));
        }
    }
}
