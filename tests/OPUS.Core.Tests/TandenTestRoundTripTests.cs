/*
 * Checks the V3 round-trip test in two steps. First, TandenFacade.TandenTestRoundTrip_V3 must
 * throw an OpusException whose message names Klinik ID. Second, the TandenV3 client's
 * FKTVTestRoundTrip must send a TestRoundTrip request and return a receipt. A local HttpListener
 * on a probed free port keeps the SOAPAction header and the body, and answers with a receipt. The
 * test reads what it kept only after waiting on its task.
 */
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using OPUS.DataAccess.Dental;
using OPUS.General;
using TandenV3 = OPUS.DataAccess.Dental.TandenV3;
using Xunit;

namespace OPUS.Core.Tests
{
    public class TandenTestRoundTripTests
    {
        // The business card's FK round-trip test (BusinessUI -> DentalWebService -> Dental -> TandenFacade.TandenTestRoundTrip_V3):
        // the facade refuses a clinic without clinic id before it calls out; the round trip it sends goes out as FK's
        // TestRoundTrip and the receipt's request id comes back (a listener on this machine stands in for FK's server).
        [Fact]
        public void V3RoundTripRefusesABlankClinicAndSendsTheTestRoundTrip()
        {
            OpusException refused = Assert.Throws<OpusException>(() =>
                new TandenFacade().TandenTestRoundTrip_V3("19121212-1212", 1, "556000-1111", " ", "196001011234"));
            Assert.Contains("Klinik ID", refused.Message);

            TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            string url = "http://localhost:" + ((IPEndPoint)probe.LocalEndpoint).Port + "/tanden/";
            probe.Stop();
            HttpListener listener = new HttpListener();
            listener.Prefixes.Add(url);
            listener.Start();
            string received = null, soapAction = null;
            Task server = Task.Run(() =>
            {
                HttpListenerContext ctx = listener.GetContext();
                soapAction = ctx.Request.Headers["SOAPAction"];
                using (StreamReader reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    received = reader.ReadToEnd();
                byte[] reply = Encoding.UTF8.GetBytes(
                    "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" +
                    "<FK.TV.ReceiptResponse xmlns=\"http://fk.se/SHS/xsd/tanden\" organization-number=\"5560001111\" request-id=\"3f2504e0-4f89-11d3-9a0c-0305e82c3301\" />" +
                    "</soap:Body></soap:Envelope>");
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                ctx.Response.OutputStream.Write(reply, 0, reply.Length);
                ctx.Response.Close();
            });
            try
            {
                TandenV3.TestRoundTripRequestType request = new TandenV3.TestRoundTripRequestType();
                request.requestid = "3f2504e0-4f89-11d3-9a0c-0305e82c3301";
                request.organizationnumber = "5560001111";
                request.clinicid = "12";
                // In this schema shsinvokedinterface is a string, so the enum member is turned
                // into text with ToString. That name then shows up unchanged in the attribute
                // checked below.
                request.shsinvokedinterface = TandenV3.RequestTypeShsinvokedinterface.TestRoundTrip.ToString();
                TandenV3.ReceiptType receipt = new TandenV3.TandenService(url, 10000).FKTVTestRoundTrip(request);

                Assert.True(server.Wait(10000));
                Assert.Contains("TestRoundTrip", soapAction);
                Assert.Contains("FK.TV.TestRoundTripRequest", received);
                Assert.Contains("shs-invoked-interface=\"TestRoundTrip\"", received);
                // The fake server writes this same id literally into its receipt, so equality
                // shows that the client reads request-id from the reply.
                Assert.Equal(request.requestid, receipt.requestid);
            }
            finally
            {
                listener.Close();
            }
        }
    }
}
