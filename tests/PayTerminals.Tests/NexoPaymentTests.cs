/*
 * Runs QuaroLin's PAXTrmImp against a local HttpListener that answers nexo SaleToPOI messages as a
 * terminal would, and checks both the XML the library posts and the result it reports. Each test
 * picks free ports, starts the listener, points the terminal object at it after Start, pays, then
 * stops both. The listener is stopped in finally, so a failing assertion still frees the port.
 * AnswerOnce serves a single reply and hands back the request body, AnswerAll keeps answering and
 * records each category, and Cashier answers the signature questions.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;
using QuaroLin;
using QuaroLin.Nexo;
using Xunit;

namespace PayTerminals.Tests
{
    /// <summary>
    /// A nexo SaleToPOI payment through QuaroLin's PAXTrmImp and its PaymentRequestHandler, posted over
    /// HTTP to a terminal stand-in on 127.0.0.1 that answers with a PaymentResponse.
    /// </summary>
    public class NexoPaymentTests
    {
        /// <summary>
        /// Binding to port 0 lets the OS pick a free port. The listener is stopped right away so
        /// the caller can bind that port.
        /// </summary>
        internal static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        /// <summary>Answers one POST with the given nexo reply (MessageCategory Payment) and hands back the request body.</summary>
        private static Task<string> AnswerOnce(HttpListener listener, string result, string errorCondition)
        {
            // Runs on a pool thread because GetContext blocks until the library posts. The task
            // completes with the raw request body once the reply has been sent.
            return Task.Run(() =>
            {
                var ctx = listener.GetContext();
                string body;
                using (var r = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) body = r.ReadToEnd();
                var req = XDocument.Parse(body).Root;
                var header = req.Element("MessageHeader");
                var response = new XElement("Response", new XAttribute("Result", result));
                if (errorCondition != null) response.Add(new XAttribute("ErrorCondition", errorCondition));
                // The header echoes ServiceID, SaleID and POIID from the request, falling back to
                // '1' or to empty strings where an attribute is absent.
                var reply = new XElement("SaleToPOIResponse",
                    new XElement("MessageHeader",
                        new XAttribute("MessageClass", "Service"),
                        new XAttribute("MessageCategory", "Payment"),
                        new XAttribute("MessageType", "Response"),
                        new XAttribute("ServiceID", (string)header.Attribute("ServiceID") ?? "1"),
                        new XAttribute("SaleID", (string)header.Attribute("SaleID") ?? ""),
                        new XAttribute("POIID", (string)header.Attribute("POIID") ?? "")),
                    new XElement("PaymentResponse", response));
                byte[] bytes = Encoding.UTF8.GetBytes(reply.ToString());
                ctx.Response.ContentType = "text/xml";
                ctx.Response.StatusCode = 200;
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                // Closing the response sends it; until then the library's POST stays open.
                ctx.Response.Close();
                return body;
            });
        }

        private static ILorbeVelTrmIf_1 StartTerminal(int terminalPort)
        {
            // TerminalRxPort gets its own free port, separate from the one the listener serves on.
            var pax = PAXTrmImp.Create(new LorbevelIfConfig { TerminalRxPort = FreePort(), UICulture = "sv-SE", LogPath = Path.GetTempPath() }, null);
            // Only PrinterReceipt: the terminal-to-sale listener (NexoHttpServer) is not started, since
            // under Mono HttpListener.Abort leaves its BeginGetContext wait unsignalled and Stop would
            // wait forever; the payment itself is posted from the sale side.
            pax.Start(new SaleApplInfo { POIID = "POI-1", SaleCapabilities = "PrinterReceipt" });
            // Set after Start and pointed at the listener's port, so every request the library
            // sends reaches the test.
            pax.TerminalAddress = "127.0.0.1:" + terminalPort;
            return pax;
        }

        [Theory]
        [InlineData("Success", null, NexoResponseResult.Success, "")]
        [InlineData("Failure", "Refusal", NexoResponseResult.Failure, "Refusal")]
        public async Task Payment_posts_a_nexo_PaymentRequest_and_reports_the_terminals_result(string result, string errorCondition, NexoResponseResult expected, string expectedCondition)
        {
            int port = FreePort();
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            try
            {
                var pax = StartTerminal(port);
                // Started before paying, so a reply is ready for the one request this test
                // expects.
                var seen = AnswerOnce(listener, result, errorCondition);

                var paying = pax.PaymentAsync(125.50m, 0, "SEK");
                // Races the payment against a 20-second delay, so a hang fails the assertion
                // instead of blocking the run.
                Assert.Same(paying, await Task.WhenAny(paying, Task.Delay(20000)));
                var paid = await paying;

                var request = XDocument.Parse(await seen).Root;
                var payment = request.Element("PaymentRequest");
                Assert.NotNull(payment);
                Assert.Equal("Payment", (string)request.Element("MessageHeader").Attribute("MessageCategory"));
                var amounts = payment.Element("PaymentTransaction").Element("AmountsReq");
                Assert.Equal("SEK", (string)amounts.Attribute("Currency"));
                // The amount is parsed with the invariant culture, so the decimal point reads the
                // same whatever culture the test runs under.
                Assert.Equal(125.50m, decimal.Parse((string)amounts.Attribute("RequestedAmount"), System.Globalization.CultureInfo.InvariantCulture));

                // The Result and ErrorCondition written by AnswerOnce come back unchanged: Success
                // with an empty condition, or Failure with Refusal.
                Assert.Equal(expected, paid.ResponseResult);
                Assert.Equal(expectedCondition, paid.ErrorCondition);
                pax.Stop();
            }
            finally
            {
                listener.Stop();
            }
        }

        [Fact]
        public async Task Payment_with_a_refund_setup_asks_the_terminal_for_a_refund()
        {
            int port = FreePort();
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            try
            {
                var pax = StartTerminal(port);
                var seen = AnswerOnce(listener, "Failure", "Refusal");

                // Payment returns no task to await, so the test waits for the request to reach the
                // listener instead. The Failure answer only ends the exchange.
                pax.Payment(new TransactionSetup { Amount = 40m, Currency = "SEK", type = PaymentTypes.Refund });
                Assert.Same(seen, await Task.WhenAny(seen, Task.Delay(20000)));

                var request = XDocument.Parse(await seen).Root;
                // A refund is carried as PaymentType Refund inside the PaymentData of an ordinary
                // PaymentRequest.
                Assert.Equal("Refund", (string)request.Element("PaymentRequest").Element("PaymentData").Attribute("PaymentType"));
                pax.Stop();
            }
            finally
            {
                listener.Stop();
            }
        }

        /// <summary>Host side: the cashier answers each signature question with the next decision, after the given delay.</summary>
        private class Cashier : ILorbevelTrmCallbackInterface
        {
            /// <summary>
            /// Each entry holds the answer to give and the delay in milliseconds before giving it,
            /// used in question order. A question beyond the queued entries makes Dequeue throw.
            /// </summary>
            public readonly Queue<Tuple<bool, int>> Decisions = new Queue<Tuple<bool, int>>();
            /// <summary>
            /// Counts the questions, so the test can check that the second attempt asked again.
            /// </summary>
            public int Asked;
            public void ConfirmationHandler(string text, IConfirmationResult callback)
            {
                Asked++;
                var d = Decisions.Dequeue();
                // The answer comes from a continuation rather than inside the handler, so the
                // library has to wait for it asynchronously.
                Task.Delay(d.Item2).ContinueWith(_ => callback.Confirmation(d.Item1));
            }
            public void EventNotificationHandler(QuaroLin.NexoTypes.EventToNotifyEnumeration type, string text) { }
            public void SyncRequestResult(object result) { }
            public void EventCallback(EventCallbackObject eventObject) { }
        }

        private static string Receipt(string owner)
        {
            // SignatureBlock true marks the receipt as needing a cardholder signature, and the
            // owner key names whose receipt it is.
            var json = new JObject(new JProperty(owner, JObject.Parse(@"{
                'Mandatory': {
                    'CardAcceptor': { 'Name': 'Clinic' }, 'Acquirer': { 'CardAcceptorNumber': '1' },
                    'TimeStamp': { 'DateOfPayment': '2026-01-05', 'TimeOfPayment': '10:00' },
                    'Payment': { 'SignatureBlock': true, 'TransactionType': '0', 'PaymentAmount': '100.00', 'Currency': 'SEK', 'CardholderVerificationMethod': '@' },
                    'CardDetails': { 'PrimaryAccountNumber': '************1234', 'CardSchemeName': [ 'VISA' ] },
                    'Outcome': { 'DebitStatus': '0' } },
                'Optional': { 'CardAcceptor': { 'PhoneNumber': '1' } } }")));
            // The JSON travels Base64-encoded in the receipt's OutputText.
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(json.ToString()));
        }

        /// <summary>Answers every POST: an approved payment whose receipts ask for a signature, or an approved reversal. Collects the request categories.</summary>
        private static void AnswerAll(HttpListener listener, List<string> categories)
        {
            Task.Run(() =>
            {
                // Loops until the listener stops; GetContext then throws and the catch ends the
                // task.
                while (listener.IsListening)
                {
                    HttpListenerContext ctx;
                    try { ctx = listener.GetContext(); } catch { return; }
                    string body;
                    using (var r = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) body = r.ReadToEnd();
                    var header = XDocument.Parse(body).Root.Element("MessageHeader");
                    string category = (string)header.Attribute("MessageCategory");
                    // Locked because this background loop and the test's final assertion both
                    // touch the list.
                    lock (categories) categories.Add(category);
                    // The answer element is named after the request's category, so a Reversal gets
                    // a ReversalResponse. Every answer reports Success with transaction T1.
                    var answer = new XElement(category + "Response", new XElement("Response", new XAttribute("Result", "Success")),
                        new XElement("POIData", new XElement("POITransactionID", new XAttribute("TransactionID", "T1"), new XAttribute("TimeStamp", "2026-01-05T10:00:00+01:00"))));
                    // Only payments carry receipts: one for the cashier and one for the customer,
                    // both asking for a signature, which makes the library ask the cashier.
                    if (category == "Payment")
                        answer.Add(new XElement("PaymentResult", new XAttribute("PaymentType", "Normal")),
                                   new XElement("PaymentReceipt", new XAttribute("DocumentQualifier", "CashierReceipt"),
                                       new XElement("OutputContent", new XElement("OutputText", Receipt("Merchant")))),
                                   new XElement("PaymentReceipt", new XAttribute("DocumentQualifier", "CustomerReceipt"),
                                       new XElement("OutputContent", new XElement("OutputText", Receipt("Cardholder")))));
                    var reply = new XElement("SaleToPOIResponse",
                        new XElement("MessageHeader",
                            new XAttribute("MessageClass", "Service"),
                            new XAttribute("MessageCategory", category),
                            new XAttribute("MessageType", "Response"),
                            new XAttribute("ServiceID", (string)header.Attribute("ServiceID")),
                            new XAttribute("SaleID", (string)header.Attribute("SaleID")),
                            new XAttribute("POIID", (string)header.Attribute("POIID"))),
                        answer);
                    byte[] bytes = Encoding.UTF8.GetBytes(reply.ToString());
                    ctx.Response.ContentType = "text/xml";
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                    ctx.Response.Close();
                }
            });
        }

        [Fact]
        public async Task A_second_signature_on_the_same_transaction_waits_for_the_cashiers_new_answer()
        {
            int port = FreePort();
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            try
            {
                var categories = new List<string>();
                AnswerAll(listener, categories);
                var cashier = new Cashier();
                // The first question is answered yes at once.
                cashier.Decisions.Enqueue(Tuple.Create(true, 0));
                // The second is answered no after 1.5 seconds. A result taken from the earlier yes
                // would therefore arrive before the new answer and show Success.
                cashier.Decisions.Enqueue(Tuple.Create(false, 1500));
                var pax = PAXTrmImp.Create(new LorbevelIfConfig { TerminalRxPort = FreePort(), UICulture = "sv-SE", LogPath = Path.GetTempPath() }, cashier);
                pax.Start(new SaleApplInfo { POIID = "POI-1", SaleCapabilities = "PrinterReceipt" });
                pax.TerminalAddress = "127.0.0.1:" + port;

                // The terminal cannot ask the cashier itself, so the library asks; the same
                // transaction is started twice, as PaymentAsync does after a Busy reply.
                var type = typeof(PAXTrmImp).Assembly.GetType("QuaroLin.PaymentTransaction");
                // The transaction type is reached by reflection through PAXTrmImp's assembly. It
                // is filled with the terminal, amount, currency and culture before StartAsync is
                // invoked.
                object transaction = Activator.CreateInstance(type);
                type.GetProperty("TerminalObj").SetValue(transaction, pax);
                type.GetProperty("Amount").SetValue(transaction, 100m);
                type.GetProperty("Currency").SetValue(transaction, "SEK");
                type.GetProperty("UICulture").SetValue(transaction, "sv-SE");
                var start = type.GetMethod("StartAsync");

                var first = await (Task<PaymentRequestResult>)start.Invoke(transaction, null);
                Assert.Equal(NexoResponseResult.Success, first.ResponseResult);

                // The same instance is started again, and its refused signature is reported as
                // Failure with Aborted.
                var second = await (Task<PaymentRequestResult>)start.Invoke(transaction, null);
                Assert.Equal(2, cashier.Asked);
                Assert.Equal(NexoResponseResult.Failure, second.ResponseResult);
                Assert.Equal("Aborted", second.ErrorCondition);
                // The recorded sequence shows the refused second payment followed by one reversal,
                // and no reversal after the accepted first payment.
                lock (categories) Assert.Equal(new[] { "Payment", "Payment", "Reversal" }, categories.ToArray());
                pax.Stop();
            }
            finally
            {
                listener.Stop();
            }
        }
    }
}
