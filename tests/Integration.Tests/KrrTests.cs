using System.Collections.Generic;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using Rallavik.KRR;
using Rallavik.KRR.Commands;
using Xunit;

namespace Integration.Tests
{
    public class KrrTests
    {
        [Fact]
        public void Lookup_SendsTheNumbersWithTheToken_AndReadsTheContactInfo()
        {
            KRRController.AccessToken = "tok-1";
            using (var standIn = new LocalHttpStandIn(200,
                "{\"personer\":[{\"personidentifikator\":\"01010112345\",\"reservasjon\":\"NEI\"," +
                "\"kontaktinformasjon\":{\"epostadresse\":\"a@b.no\",\"mobiltelefonnummer\":\"+4799887766\"}}]}"))
            {
                var response = new Personer().Handle(new Personer.Request(new List<string> { "01010112345", "02020212345" }), standIn.BaseUrl);

                Assert.Equal("POST /rest/v1/personer\nAuthorization: Bearer tok-1\n{ \"personidentifikatorer\" : [\"01010112345\",\"02020212345\"] }", standIn.Received);
                Assert.Equal(ResponseType.PersonsResponse, response.ResponseType);
                Assert.Equal("+4799887766", response.PersonList.Personer[0].Kontaktinformasjon.Mobiltelefonnummer);
                Assert.Equal("NEI", response.PersonList.Personer[0].Reservasjon);
            }
        }

        [Fact]
        public void ARefusedLookup_ComesBackAsAnErrorWithTheServiceText()
        {
            using (var standIn = new LocalHttpStandIn(403, "{\"error\":\"forbidden\"}"))
            {
                var response = new Personer().Handle(new Personer.Request("01010112345"), standIn.BaseUrl);

                Assert.Equal(ResponseType.ErrorResponse, response.ResponseType);
                Assert.Equal(HttpStatusCode.Forbidden, response.StatusCode);
                Assert.Equal("{\"error\":\"forbidden\"}", response.ErrorMessage);
            }
        }

        [Fact]
        public void WithoutACertificateKey_NoTokenIsAskedFor()
        {
            var controller = new KRRController("http://127.0.0.1:1", "http://127.0.0.1:1", "issuer", new X509Certificate2Collection());

            var response = controller.GetPatientInfo("01010112345");

            Assert.Equal(ResponseType.ErrorResponse, response.ResponseType);
            Assert.Equal("Empty Authorize token.", response.ErrorMessage);
        }
    }
}
