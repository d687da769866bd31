/*
 * Runs the TandenV5 client's CheckPatient v5 call against an HttpListener on a free local port,
 * then checks both the request body it sent and the answer it parsed. The server task reads one
 * request, keeps its body in received and writes a fixed SOAP response. The test waits on that
 * task before it reads received, because that variable is set on another thread.
 */
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using TandenV5 = OPUS.DataAccess.Dental.TandenV5;
using Xunit;

namespace OPUS.Core.Tests
{
    public class TandenCheckPatientTests
    {
        // The V5 patient check (TandenFacade.TandenCheckPatient_V5, frmToday's and frmSeFKPatientActor's FK check) names
        // the patient by the kind of identity it found; a listener on this machine stands in for FK's server and
        // answers whether the patient is eligible.
        [Fact]
        public void V5PatientCheckSendsTheIdentityUnderItsKindAndReadsTheEligibility()
        {
            // Port 0 lets the system pick a free port. The probe is stopped at once so that
            // HttpListener can take the same number, which works only if nothing else takes the
            // port in between.
            TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            string url = "http://localhost:" + ((IPEndPoint)probe.LocalEndpoint).Port + "/tanden/";
            probe.Stop();
            HttpListener listener = new HttpListener();
            listener.Prefixes.Add(url);
            listener.Start();
            string received = null;
            Task server = Task.Run(() =>
            {
                HttpListenerContext ctx = listener.GetContext();
                using (StreamReader reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    received = reader.ReadToEnd();
                byte[] reply = Encoding.UTF8.GetBytes(
                    "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" +
                    "<FK.TV.CheckPatientResponse.v5 xmlns=\"http://fk.se/SHS/xsd/tanden\" organization-number=\"5560001111\" request-id=\"r-5\">" +
                    "<birth-date>1912-12-12</birth-date><eligble>true</eligble></FK.TV.CheckPatientResponse.v5></soap:Body></soap:Envelope>");
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                ctx.Response.OutputStream.Write(reply, 0, reply.Length);
                ctx.Response.Close();
            });
            try
            {
                // ItemElementName chooses the element that Item is written under. With
                // foreignidentitynumber the string goes out as foreign-identity-number, which the
                // assertion below looks for.
                var request = new TandenV5.CheckPatientRequest3Type
                {
                    ItemElementName = TandenV5.ItemChoiceType.foreignidentitynumber,
                    Item = "EU-4711",
                    organizationnumber = "5560001111",
                    requestid = "r-5"
                };
                TandenV5.CheckPatientResponse5Type response = new TandenV5.TandenService(url, 10000).FKTVCheckPatientv5(request);

                // Wait returns false after ten seconds if no request arrived, so the test fails
                // instead of reading a null body.
                Assert.True(server.Wait(10000));
                Assert.Contains("<foreign-identity-number>EU-4711</foreign-identity-number>", received);
                Assert.True(response.eligble);
            }
            finally
            {
                // Close runs even when an assertion fails, so the prefix on the probed port is
                // released.
                listener.Close();
            }
        }
    }
}
