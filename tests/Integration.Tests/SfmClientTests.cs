using System;
using System.Net;
using Newtonsoft.Json.Linq;
using OPUS.BusinessLogic.Enums;
using Rallavik.SFM;
using Rallavik.SFM.Models;
using Xunit;

namespace Integration.Tests
{
    // The SFM client puts "datashare." or "session." before the host of the SFM URL it is given, so
    // the test gives it an unresolvable host and sends its requests through the local stand-in as
    // the HTTP proxy.
    public class SfmClientTests
    {
        private static Controller NewController(string sfmUrl)
        {
            var healthId = "{\"authority\":\"http://helseid.test\",\"clientId\":\"c-1\",\"rsaPrivateKey\":\"\",\"privateJwk\":\"{\\\"kid\\\":\\\"k-1\\\"}\"}";
            var controller = new Controller("sfm-1", healthId, "http://127.0.0.1/cb", "9.1", "poc-1", 42, "Opus test");
            controller.SetSfmUrl(sfmUrl);
            controller.SetToken("e30.eyJzY29wZSI6InNmbSJ9.sig");
            return controller;
        }

        private static string Through(LocalHttpStandIn standIn, Action call)
        {
            var previous = WebRequest.DefaultWebProxy;
            WebRequest.DefaultWebProxy = new WebProxy(standIn.BaseUrl);
            try
            {
                call();
                return standIn.Received;
            }
            finally
            {
                WebRequest.DefaultWebProxy = previous;
            }
        }

        [Fact]
        public void CreatePatient_PostsTheFhirPatientToTheDatashareHost()
        {
            using (var standIn = new LocalHttpStandIn(201, "{\"resourceType\":\"Patient\",\"id\":\"p-9\"}", anyHost: true))
            {
                OPUS.BusinessLogic.Entities.SFM.Response response = null;
                var sent = Through(standIn, () => response = NewController("http://sfm.test").CreatePatient(
                    new OpusPatient { PidType = OpusPidType.SSN, PID = "01010112345", FirstName = "Kari", LastName = "Nordmann", Sex = 2, Active = true }));

                Assert.StartsWith("POST datashare.sfm.test/Patient\nAuthorization: Bearer e30.eyJzY29wZSI6InNmbSJ9.sig\n", sent);
                var body = JObject.Parse(sent.Substring(sent.IndexOf('{')));
                Assert.Equal("Patient", (string)body["resourceType"]);
                Assert.Equal("01010112345", (string)body["identifier"][1]["value"]);
                Assert.Equal(SfmResponseType.Success, response.ResponseType);
                Assert.Equal("{\"resourceType\":\"Patient\",\"id\":\"p-9\"}", response.JsonData);
            }
        }

        [Fact]
        public void ResetPin_GoesToTheSessionHost_AndARefusalIsAnError()
        {
            using (var standIn = new LocalHttpStandIn(403, "not allowed", anyHost: true))
            {
                OPUS.BusinessLogic.Entities.SFM.Response response = null;
                var sent = Through(standIn, () => response = NewController("http://sfm.test").ResetPin("01010112345"));

                Assert.StartsWith("POST session.sfm.test/api/User/clearPin\n", sent);
                Assert.Equal(SfmResponseType.ErrorResponse, response.ResponseType);
                Assert.Equal(HttpStatusCode.Forbidden, response.StatusCode);
                Assert.Equal("not allowed", response.ErrorMessage);
            }
        }
    }
}
