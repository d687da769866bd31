/*
 * Builds a fixed-width text receipt for a card payment from a JSON document that holds either a
 * "Cardholder" or a "Merchant" section. Set Data (and optionally UICulture and ErrorCondition),
 * then call BuildReceipt, which fills the shared Receipt row list in print order. ReceiptRow pads
 * each label/value pair or centered line to the configured Width. Blob then joins the rows into
 * one newline-separated string and word-wraps any row longer than Width. ToString instead returns
 * the rows as JSON.
 */
using Newtonsoft.Json.Linq;
using Newtonsoft.Json;
using QuaroLin.Resources;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Globalization;

namespace QuaroLin.Formatters
{
    internal class ReceiptFormatter
    {
        /// <summary>
        /// One printed line. Its Text is fixed when it is constructed.
        /// </summary>
        internal class ReceiptRow
        {
            public enum Alignment : int
            {
                Left,
                Centered,
                Right
            }

            
            /// <summary>
            /// For Left, s goes at the start and s1 is right-justified so the line is exactly width
            /// long. With width 24, s "Phone:" (6) and s1 "12345" (5), fill is 13 and Text is
            /// "Phone:" followed by 13 spaces and then "12345". If both strings together are longer
            /// than width, fill becomes 0 and they are joined without padding. Centered uses only
            /// s: with width 24 and a 10-character s, 7 spaces go before it and the right side is
            /// padded to 24. Null strings are treated as empty.
            /// </summary>
            public ReceiptRow(int width = 24, string s = "", string s1 = "", Alignment align = Alignment.Left)
            {
                this.Text = "";
                if (s == null) s = "";
                if (s1 == null) s1 = "";
                if (align == Alignment.Left)
                {
                    Text = s;
                    var numSpaces = s1.Length;
                    var fill = width - (Text.Length + numSpaces);
                    if (width < Text.Length + numSpaces) fill = 0;
                    Text += s1.PadLeft(s1.Length + fill);
                }
                if (align == Alignment.Centered)
                {
                    var fill = width - s.Length;
                    var x1 = s.PadLeft(s.Length +  fill / 2);
                    Text = x1.PadRight(width);
                }
            }
            public string Text { get; set; }
        }
        /// <summary>
        /// Set on each build from whether the data has a "Cardholder" key. It selects the data
        /// section and adds the customer-copy line.
        /// </summary>
        protected bool cardholderReceipt = false;
        protected readonly int Width;
        public bool SignatureBlock { get; protected set; } = false;
        protected JObject receiptData;
        public JObject Data { get => receiptData; set => receiptData = value; }
        protected List<ReceiptRow> Receipt;
        /// <summary>
        /// Applied to the building thread's UI culture at the start of BuildReceipt.
        /// Culture-dependent lookups made during the build run under this culture.
        /// </summary>
        public string UICulture { get; set; } = CultureInfo.CurrentCulture.Name;
        /// <summary>
        /// Read only when the outcome has no DebitStatus: "Cancel" gives status 2 and anything else
        /// gives status 1.
        /// </summary>
        public string ErrorCondition { get; set; } = null;

        /// <summary>
        /// Rows are added in printed order. The first five are name, address, post code and town,
        /// organisation number, and phone. Blob(false) skips exactly those five, so adding or
        /// removing a header row changes what it hides. The CardAcceptor, Acquirer, Payment,
        /// CardDetails and Outcome sections are dereferenced without null checks, so each one must
        /// be present.
        /// </summary>
        internal virtual void BuildReceipt()
        {
            Thread.CurrentThread.CurrentUICulture = new CultureInfo(this.UICulture);
            // Clearing first lets the same instance be rebuilt without appending to an earlier
            // receipt.
            Receipt.Clear();
            this.cardholderReceipt = receiptData.ContainsKey("Cardholder");

            var storeData = this.cardholderReceipt ? receiptData.SelectToken("Cardholder") : receiptData.SelectToken("Merchant");

            var cardAcceptor = storeData.SelectToken("Mandatory.CardAcceptor");

            Receipt.Add(new ReceiptRow(Width, (string)cardAcceptor.SelectToken("Name")));
            Receipt.Add(new ReceiptRow(Width, (string)cardAcceptor.SelectToken("Address1")));
            var ss = (string)cardAcceptor.SelectToken("PostZipCode");
            ss += " " + (string)cardAcceptor.SelectToken("TownCity");
            Receipt.Add(new ReceiptRow(Width, ss));
            Receipt.Add(new ReceiptRow(Width, "Org nr: " + (string)cardAcceptor.SelectToken("OrganisationNumber")));
            var cardAcceptorOpt = storeData.SelectToken("Optional.CardAcceptor");
            // The phone comes from the Optional section, so that section must still exist even
            // though its name suggests it may be left out.
            Receipt.Add(new ReceiptRow(Width, texts.PHONE_NO, (string)cardAcceptorOpt.SelectToken("PhoneNumber")));
            Receipt.Add(new ReceiptRow(Width, ""));
            Receipt.Add(new ReceiptRow(Width, (string)cardAcceptor.SelectToken("BankAgentName")));
            var acquirer = storeData.SelectToken("Mandatory.Acquirer");
            Receipt.Add(new ReceiptRow(Width, texts.MERCHANT_ID, (string)acquirer.SelectToken("CardAcceptorNumber")));
            Receipt.Add(new ReceiptRow(Width, (string)storeData.SelectToken("Mandatory.TimeStamp.DateOfPayment") + " " +(string)storeData.SelectToken("Mandatory.TimeStamp.TimeOfPayment")));

            // Specifics of current transaction
            var payment = storeData.SelectToken("Mandatory.Payment");
            var cvm = (string)payment.SelectToken("CardholderVerificationMethod");
            this.SignatureBlock = (bool)payment.SelectToken("SignatureBlock");
            
            // The amount block is added only when TransactionType parses as an integer. If parsing
            // fails, tt is 0, which the signature branch below treats the same as a purchase.
            if (int.TryParse((string)payment.SelectToken("TransactionType"), out int tt))
            {
                Receipt.Add(new ReceiptRow(Width, ""));

                var ttDecoded = string.Empty;

                // Only 0 (purchase) and 4 (refund) get a label. Any other type prints the amount
                // with an empty label.
                switch (tt)
                {
                    case 0:
                        {
                            ttDecoded = texts.PURCHASE;
                            break;
                        }

                    case 4:
                        {
                            ttDecoded = texts.REFUND;
                            break;
                        }
                }
                // Amount and currency are joined with no space between them, and the result is
                // right-aligned against the label.
                Receipt.Add(new ReceiptRow(Width, ttDecoded, (string)payment.SelectToken("PaymentAmount") + (string)payment.SelectToken("Currency")));

                // Cashback and tips each add their own TOTAL row, so a payment that has both
                // prints TOTAL twice.
                if (payment.SelectToken("CashbackAmount") != null)
                {
                    Receipt.Add(new ReceiptRow(Width, texts.CASH, (string)payment.SelectToken("CashbackAmount") + (string)payment.SelectToken("Currency")));
                    Receipt.Add(new ReceiptRow(Width, texts.TOTAL, (string)payment.SelectToken("TotalAmount") + (string)payment.SelectToken("Currency")));
                }
                if (payment.SelectToken("TipsAmount") != null)
                {
                    Receipt.Add(new ReceiptRow(Width, texts.TIP, (string)payment.SelectToken("TipsAmount") + (string)payment.SelectToken("Currency")));
                    Receipt.Add(new ReceiptRow(Width, texts.TOTAL, (string)payment.SelectToken("TotalAmount") + (string)payment.SelectToken("Currency")));
                }
                Receipt.Add(new ReceiptRow(Width, ""));
            }
            
            var cardDetails = storeData.SelectToken("Mandatory.CardDetails");
            
            Receipt.Add(new ReceiptRow(Width, (string)cardDetails.SelectToken("PrimaryAccountNumber")));
            // CardSchemeName holds child tokens, and only the first one is printed.
            Receipt.Add(new ReceiptRow(Width, (string)(cardDetails.SelectToken("CardSchemeName")).First));
     
            var ts = (string)payment.SelectToken("TransactionSource");
            if (ts == "K")
            {
                Receipt.Add(new ReceiptRow(Width, texts.CONTACTLESS??""));
            }

            if (cvm == "a" || cvm == "A")
            {
                Receipt.Add(new ReceiptRow(Width, texts.PIN_CODE??"" ));
            }

            var outcome = storeData.SelectToken("Mandatory.Outcome");

            var debitStatusString = (string)(outcome.SelectToken("DebitStatus"));

            // A DebitStatus value that is present but not numeric makes int.Parse throw. When the
            // value is absent, the status falls back to the cashier- or customer-abort case.
            int debitStatus = debitStatusString != null ? int.Parse(debitStatusString) : ErrorCondition=="Cancel"? 2 : 1;
            switch(debitStatus)
            {
                case 0:
                    {
                        // Signature and consent lines appear only for status 0 with SignatureBlock
                        // set. Purchases get customer ID and signature lines, and refunds get
                        // cashier signature and name lines. Other transaction types get no block.
                        if (this.SignatureBlock)
                        {
                            if (tt == 0)
                            {
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, texts.PURCHASE_CONSENT));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, texts.ID_LINE));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, texts.SIGNATURE_LINE));
                                Receipt.Add(new ReceiptRow(Width, ""));
                            }
                            else if (tt == 4)
                            {
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, texts.REFUND_CONSENT));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, "---------------------"));
                                Receipt.Add(new ReceiptRow(Width, texts.CASHIER_SIGNATURE));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, ""));
                                Receipt.Add(new ReceiptRow(Width, "---------------------"));
                                Receipt.Add(new ReceiptRow(Width, texts.CASHIER_NAME));
                                Receipt.Add(new ReceiptRow(Width, ""));
                            }
                        }
                        break;
                    }
                case 91:
                    {
                        Receipt.Add(new ReceiptRow(Width, ""));
                        Receipt.Add(new ReceiptRow(Width, texts.TRANSACTION_CANCELLED, "", ReceiptRow.Alignment.Centered));
                        Receipt.Add(new ReceiptRow(Width, ""));
                        break;
                    }

                case 1:
                    {
                        Receipt.Add(new ReceiptRow(Width, ""));
                        Receipt.Add(new ReceiptRow(Width, texts.ABORT_BY_CASHIER, align: ReceiptRow.Alignment.Centered));
                        Receipt.Add(new ReceiptRow(Width,""));
                        break;
                    }

                case 2:
                    {
                        Receipt.Add(new ReceiptRow(Width, ""));
                        Receipt.Add(new ReceiptRow(Width, texts.ABORT_BY_CUSTOMER, align: ReceiptRow.Alignment.Centered));
                        Receipt.Add(new ReceiptRow(Width, ""));

                        break;
                    }
                default:
                    {
                        Receipt.Add(new ReceiptRow(Width,""));
                        Receipt.Add(new ReceiptRow(Width, texts.DISAPPROVED, align: ReceiptRow.Alignment.Centered));
                        Receipt.Add(new ReceiptRow(Width, ""));
                        break;
                    }
            }

            // The source, verification method and authorisation channel run together with no
            // separators, and the remaining four values are separated by spaces. Missing tokens
            // format as empty text.
            ss = string.Format("{0}{1}{2} {3} {4} {5} {6}", ts, cvm, payment.SelectToken("AuthorisationChannel"), outcome.SelectToken("AuthorisationResponder"), outcome.SelectToken("AuthorisationResponseCode"), payment.SelectToken("FinancialInstitution"), outcome.SelectToken("ApprovalCode"));
            Receipt.Add(new ReceiptRow(Width, ss));
            Receipt.Add(new ReceiptRow(Width, texts.REFERENCE_NUMBER, (string)payment.SelectToken("ReceiptNumber")));
            // Sources "C" and "K" also print the application identifier and terminal verification
            // result.
            if (ts == "C" || ts == "K")
            {
                Receipt.Add(new ReceiptRow(Width, "AID:", (string)cardDetails.SelectToken("ApplicationIdentifier")));
                Receipt.Add(new ReceiptRow(Width, "TVR:", (string)cardDetails.SelectToken("TerminalVerificationResult")));
            }
            Receipt.Add(new ReceiptRow(Width, ""));
            Receipt.Add(new ReceiptRow(Width, texts.SAVE_RECEIPT, "", ReceiptRow.Alignment.Centered));
            if (cardholderReceipt) Receipt.Add(new ReceiptRow(Width, texts.CUSTOMER_COPY, "", ReceiptRow.Alignment.Centered));
        }

        /// <summary>
        /// Every row built later uses this width. The row list starts empty until BuildReceipt
        /// runs.
        /// </summary>
        public ReceiptFormatter(int width = 24)
        {
            Width = width;
            Receipt = new List<ReceiptRow>();
        }

        public override string ToString()
        {
            // Serializes the row objects, so the output is a JSON array of objects that each have
            // a Text property.
            return JsonConvert.SerializeObject(this.Receipt);
        }

        /// <summary>
        /// Returns the rows joined with newlines, starting at row 5 when includeHeader is false.
        /// Long rows are wrapped by rewriting their Text inside the stored list.
        /// </summary>
        public virtual string Blob(bool includeHeader=true)
        {
            string s = "";
            for (var i = includeHeader?0:5; i < Receipt.Count; i++)
            {
                var row = Receipt[i];
                if (row.Text.Length > Width)
                {
                    var rowString = row.Text;
                    row.Text = "";
                    var part = "";
                    // Each pass takes the first Width characters and breaks at the last space in
                    // them, or at the last hyphen if there is no space. With width 10, "abc def
                    // ghijkl" emits "abc def" plus a newline and keeps " ghijkl" as the remainder,
                    // so the break character starts the next line.
                    while (rowString.Length > Width)
                    {
                        part = rowString.Substring(0, Width);
                        var space = part.LastIndexOf(' ');
                        if (space == -1) space = part.LastIndexOf('-');
                        // With no space or hyphen, the text is cut at exactly Width characters.
                        if (space == -1)
                        {
                            row.Text += rowString.Substring(0, Width);
                            row.Text += Environment.NewLine;
                            rowString = rowString.Substring(Width);
                        }
                        else
                        {
                            // A break found only at index 0 would give an empty line, so that one
                            // character is dropped and the text is scanned again.
                            if (space == 0)
                            {
                                rowString = rowString.Substring(1);
                                continue;
                            }
                            else
                            {
                                part = rowString.Substring(0, space);
                                part += Environment.NewLine;
                                row.Text += part;
                                if (rowString.Length > space + 1)
                                    rowString = rowString.Substring(space);
                                else
                                    rowString = "";
                            }
                        }
                    }
                    row.Text += rowString;
                }
                s += row.Text + Environment.NewLine;
            }
            return s;
        }
    }
}
