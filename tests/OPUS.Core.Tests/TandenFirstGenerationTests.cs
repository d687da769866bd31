/*
 * Checks the first-generation claim validation in two steps. First,
 * TandenFacade.ValidateClaimRequest must throw an OpusException whose message names
 * Organisationsnummer. Second, the TandenV1 client must send a ValidateClaim SOAP request and read
 * the claim amount and the failed reimbursements from the reply. A local HttpListener on a freshly
 * probed port plays the server. Its task keeps the SOAPAction header and the body, and the test
 * reads them only after waiting on the task.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using OPUS.DataAccess.Dental;
using OPUS.General;
using TandenV1 = OPUS.DataAccess.Dental.TandenV1;
using Xunit;

namespace OPUS.Core.Tests
{
    public class TandenFirstGenerationTests
    {
        // The first-generation claim validation (frmTVR2008 -> OpusGlobal.ValidateRequest -> UISeTVR2008.ValidateRequest ->
        // DentalWebService -> Dental -> TandenFacade.ValidateClaimRequest): the facade refuses a business without
        // organization number before it calls out; the claim goes out through the first schema's client as FK's
        // ValidateClaim and the failed reimbursements come back (a listener on this machine stands in for FK's server).
        [Fact]
        public void FirstGenerationValidateClaimRefusesNoOrgNoAndReadsTheFailedItems()
        {
            OpusException refused = Assert.Throws<OpusException>(() =>
            {
                System.Data.DataSet ds = new System.Data.DataSet();
                // The third argument is a lone space, so the facade must treat whitespace as a
                // missing organization number. ds is a fresh, empty set that fills the ref
                // parameter.
                new TandenFacade().ValidateClaimRequest("19121212-1212", 1, " ", ref ds, "SE", "19121212-1212", "", "", OPUS.Main.FKClaimMode.RegularValidateSubmit);
            });
            Assert.Contains("Organisationsnummer", refused.Message);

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
                    "<FK.TV.ValidateClaimResponse xmlns=\"http://fk.se/SHS/xsd/tanden\" organization-number=\"5560001111\" request-id=\"r-1\">" +
                    "<claim-amount>700</claim-amount><failed-reimbursement item-id=\"2\"><reimbursement-comment>Fel tand</reimbursement-comment>" +
                    "</failed-reimbursement></FK.TV.ValidateClaimResponse></soap:Body></soap:Envelope>");
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                ctx.Response.OutputStream.Write(reply, 0, reply.Length);
                ctx.Response.Close();
            });
            try
            {
                TandenV1.SubmitClaimRequestType request = new TandenV1.SubmitClaimRequestType();
                request.requestid = "r-1";
                request.organizationnumber = "5560001111";
                request.clinicid = "12";
                // shsinvokedinterfaceSpecified has to be true along with the enum value. Under the
                // XmlSerializer convention for a property ending in Specified, the attribute is
                // otherwise left out, and the shs-invoked-interface assertion would fail.
                request.shsinvokedinterface = TandenV1.RequestTypeShsinvokedinterface.ValidateClaim;
                request.shsinvokedinterfaceSpecified = true;
                // The social security number choice makes Item go out as a social-security-number
                // element.
                request.ItemElementName = TandenV1.ItemChoiceType1.socialsecuritynumber;
                request.Item = "191212121212";
                request.atbusage = new TandenV1.SubmitClaimRequestTypeAtbusage { atbusagecount = "1", teethcount = "20", untreatedteethcount = "0" };
                // One treatment, item 2, whose item-id the fake reply names again as its failed
                // reimbursement.
                request.treatment = new[] { new TandenV1.ClaimTypeTreatment { itemid = "2", diagnosis = "0012", treatment = "301", tooth = "11", date = new DateTime(2026, 3, 2), price = "850" } };
                TandenV1.ValidateClaimResponseType response = new TandenV1.TandenService(url).FKTVValidateClaim(request);

                Assert.True(server.Wait(10000));
                Assert.Contains("ValidateClaim", soapAction);
                Assert.Contains("FK.TV.ValidateClaimRequest", received);
                // The enum member ValidateClaim is written to the XML as "Validate Claim", with a
                // space, so the attribute text is not the C# name.
                Assert.Contains("shs-invoked-interface=\"Validate Claim\"", received);
                Assert.Contains("<social-security-number>191212121212</social-security-number>", received);
                Assert.Contains("<treatment item-id=\"2\">", received);
                Assert.Contains("<atb-usage-count>1</atb-usage-count>", received);
                Assert.Equal("700", response.claimamount);
                // failedreimbursement is an array, and the reply's single failed item, item 2 with
                // its comment, becomes element 0.
                Assert.Equal("2", response.failedreimbursement[0].itemid);
                Assert.Equal("Fel tand", response.failedreimbursement[0].reimbursementcomment);
            }
            finally
            {
                listener.Close();
            }
        }
    }
}
