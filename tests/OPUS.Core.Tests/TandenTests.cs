/*
 * Sends a full SubmitClaim v3 request through TandenServiceXmlWrapper_V3 to a local HttpListener.
 * It then checks the receipt parsed from the fixed reply, the SOAP action and body the server
 * captured, and the XML the wrapper keeps in its Xml property. The server task runs on another
 * thread and sets received and soapAction, so those are read only after server.Wait succeeds. The
 * listener is closed in finally, so its prefix is released even when an assertion fails.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;
using TandenV3 = OPUS.DataAccess.Dental.TandenV3;
using Xunit;

namespace OPUS.Core.Tests
{
    public class TandenSubmitClaimTests
    {
        // A claim goes out through the XML wrapper of the TandenV3 client as FK's SubmitClaim v3 SOAP message;
        // a listener on this machine stands in for FK's server and answers with a receipt.
        [Fact]
        public void SubmitClaimV3GoesOutAsTheFkXmlAndTheReceiptComesBack()
        {
            int port;
            // Port 0 lets the system pick a free port, and the probe is stopped so that
            // HttpListener can bind that number.
            TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();

            // HttpListener prefixes must end with a slash, and the client posts to this same URL,
            // so its request matches the prefix.
            string url = "http://localhost:" + port + "/tanden/";
            HttpListener listener = new HttpListener();
            listener.Prefixes.Add(url);
            listener.Start();
            string received = null;
            string soapAction = null;
            Task server = Task.Run(() =>
            {
                HttpListenerContext ctx = listener.GetContext();
                soapAction = ctx.Request.Headers["SOAPAction"];
                using (StreamReader reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                {
                    received = reader.ReadToEnd();
                }
                byte[] reply = Encoding.UTF8.GetBytes(
                    "<?xml version=\"1.0\" encoding=\"utf-8\"?>" +
                    "<soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" +
                    "<FK.TV.ReceiptResponse xmlns=\"http://fk.se/SHS/xsd/tanden\" organization-number=\"5560001111\" request-id=\"3f2504e0-4f89-11d3-9a0c-0305e82c3301\" />" +
                    "</soap:Body></soap:Envelope>");
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                // Setting ContentLength64 before writing sends the response with a fixed length
                // instead of chunked.
                ctx.Response.ContentLength64 = reply.Length;
                ctx.Response.OutputStream.Write(reply, 0, reply.Length);
                ctx.Response.Close();
            });

            try
            {
                TandenV3.FullClaimRequest3Type request = new TandenV3.FullClaimRequest3Type();
                request.requestid = "3f2504e0-4f89-11d3-9a0c-0305e82c3301";
                request.externalid = request.requestid;
                request.organizationnumber = "5560001111";
                request.clinicid = "12";
                request.dentistid = "196001011234";
                request.shsinvokedinterface = TandenV3.RequestTypeShsinvokedinterface.SubmitClaimv3.ToString();
                request.ItemElementName = TandenV3.ItemChoiceType3.socialsecuritynumber;
                request.Item = "191212121212";
                request.date = new DateTime(2026, 3, 2);
                // A treatment array of one. Its itemid is written as the item-id attribute of the
                // treatment element.
                request.treatment = new TandenV3.FullClaimRequest3TypeTreatment[1];
                request.treatment[0] = new TandenV3.FullClaimRequest3TypeTreatment();
                request.treatment[0].itemid = "1";
                request.treatment[0].diagnosis = "0012";
                // Items and ItemsElementName are parallel arrays: the name at each index decides
                // which element the value at that index becomes. Here "301" is written as a
                // treatment element inside the treatment, which the assertion on
                // <treatment>301</treatment> checks.
                request.treatment[0].Items = new[] { "301" };
                request.treatment[0].ItemsElementName = new[] { TandenV3.ItemsChoiceType.treatment };
                request.treatment[0].tooth = "11";
                request.treatment[0].price = "850";

                TandenServiceXmlWrapper_V3 ws = new TandenServiceXmlWrapper_V3(url, 10000);
                TandenV3.ReceiptType receipt = ws.FKTVSubmitClaimv3(request);

                Assert.True(server.Wait(10000));
                Assert.Equal("3f2504e0-4f89-11d3-9a0c-0305e82c3301", receipt.requestid);
                Assert.Equal("5560001111", receipt.organizationnumber);
                // The SOAP action holds SubmitClaim3, while the body uses SubmitClaimRequest.v3
                // and SubmitClaimv3, so each spelling is checked on its own.
                Assert.Contains("SubmitClaim3", soapAction);
                Assert.Contains("FK.TV.SubmitClaimRequest.v3", received);
                Assert.Contains("<social-security-number>191212121212</social-security-number>", received);
                Assert.Contains("<clinic-id>12</clinic-id>", received);
                Assert.Contains("<treatment item-id=\"1\">", received);
                Assert.Contains("<treatment>301</treatment>", received);
                Assert.Contains("shs-invoked-interface=\"SubmitClaimv3\"", received);
                // the wrapper holds the XML of the last message it wrote
                Assert.Contains("FK.TV.SubmitClaimRequest.v3", ws.Xml);
                // dentist-id is checked only in ws.Xml, not in the body the server received.
                Assert.Contains("<dentist-id>196001011234</dentist-id>", ws.Xml);
            }
            finally
            {
                listener.Close();
            }
        }
    }
}
