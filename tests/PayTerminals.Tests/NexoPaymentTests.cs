using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using System.Xml.Linq;
using QuaroLin;
using Xunit;

namespace PayTerminals.Tests
{
    /// <summary>
    /// A nexo SaleToPOI payment through QuaroLin's PAXTrmImp and its PaymentRequestHandler, posted over
    /// HTTP to a terminal stand-in on 127.0.0.1 that answers with a PaymentResponse.
    /// </summary>
    public class NexoPaymentTests
    {
        private static int FreePort()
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
            return Task.Run(() =>
            {
                var ctx = listener.GetContext();
                string body;
                using (var r = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) body = r.ReadToEnd();
                var req = XDocument.Parse(body).Root;
                var header = req.Element("MessageHeader");
                var response = new XElement("Response", new XAttribute("Result", result));
                if (errorCondition != null) response.Add(new XAttribute("ErrorCondition", errorCondition));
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
                ctx.Response.Close();
                return body;
            });
        }

        private static ILorbeVelTrmIf_1 StartTerminal(int terminalPort)
        {
            var pax = PAXTrmImp.Create(new LorbevelIfConfig { TerminalRxPort = FreePort(), UICulture = "sv-SE", LogPath = Path.GetTempPath() }, null);
            // Only PrinterReceipt: the terminal-to-sale listener (NexoHttpServer) is not started, since
            // under Mono HttpListener.Abort leaves its BeginGetContext wait unsignalled and Stop would
            // wait forever; the payment itself is posted from the sale side.
            pax.Start(new SaleApplInfo { POIID = "POI-1", SaleCapabilities = "PrinterReceipt" });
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
                var seen = AnswerOnce(listener, result, errorCondition);

                var paying = pax.PaymentAsync(125.50m, 0, "SEK");
                Assert.Same(paying, await Task.WhenAny(paying, Task.Delay(20000)));
                var paid = await paying;

                var request = XDocument.Parse(await seen).Root;
                var payment = request.Element("PaymentRequest");
                Assert.NotNull(payment);
                Assert.Equal("Payment", (string)request.Element("MessageHeader").Attribute("MessageCategory"));
                var amounts = payment.Element("PaymentTransaction").Element("AmountsReq");
                Assert.Equal("SEK", (string)amounts.Attribute("Currency"));
                Assert.Equal(125.50m, decimal.Parse((string)amounts.Attribute("RequestedAmount"), System.Globalization.CultureInfo.InvariantCulture));

                Assert.Equal(expected, paid.ResponseResult);
                Assert.Equal(expectedCondition, paid.ErrorCondition);
                pax.Stop();
            }
            finally
            {
                listener.Stop();
            }
        }
    }
}
