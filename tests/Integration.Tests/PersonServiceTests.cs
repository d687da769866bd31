using System.Net;
using Newtonsoft.Json;
using Rallavik.PersonService;
using RestSharp;
using Xunit;
using PsResponse = Rallavik.PersonService.Commands.Response;

namespace Integration.Tests
{
    // The token and lookup calls sign DPoP proofs with PS256, which Mono's RSA provider cannot do;
    // the reply a lookup gets is read here as the handler reads it.
    public class PersonServiceTests
    {
        private static PsResponse Read(string json)
        {
            return new PsResponse(new RestResponse { StatusCode = HttpStatusCode.OK }, JsonConvert.DeserializeObject<dynamic>(json), ApiAccessType.FullAccess);
        }

        [Fact]
        public void ASearchReply_BecomesOnePersonPerResult()
        {
            var response = Read("{\"results\":[" +
                "{\"nin\":\"41010112345\",\"name\":{\"givenName\":\"ANNE-marie\",\"familyName\":\"NORDMANN\"},\"birth\":{\"birthDate\":\"2001-01-01\"}," +
                " \"residentialAddress\":{\"streetAddress\":{\"addressName\":\"Storgata\",\"addressNumber\":{\"houseNumber\":\"1\",\"houseLetter\":\"B\"}," +
                "  \"city\":{\"cityName\":\"Oslo\",\"postalCode\":\"0155\"},\"municipalityNumber\":\"301\"},\"basicStatisticalUnit\":\"5\"}," +
                " \"familyRelations\":[{\"relatedPersonNin\":\"01017012345\",\"relatedPersonRole\":\"Mother\"}]," +
                " \"parentalResponsibility\":[{\"responsibleNin\":\"01017012345\",\"responsibilityType\":\"Mother\"}]}," +
                "{\"nin\":\"02020212345\",\"name\":{\"givenName\":\"ola\",\"familyName\":\"hansen\"},\"addressProtection\":{\"protectionLevel\":\"strictlyConfidential\"}," +
                " \"residentialAddress\":{\"streetAddress\":{\"addressName\":\"Hemmelig vei\"}}}]}");

            Assert.Equal(ResponseType.PersonResponse, response.ResponseType);
            Assert.Equal(2, response.Persons.Count);
            var anne = response.Persons[0];
            Assert.Equal("Anne-Marie", anne.FirstName);
            Assert.Equal("Nordmann", anne.LastName);
            Assert.True(anne.HasDnumber);
            Assert.Equal("Storgata 1B", anne.Address1);
            Assert.Equal("0301", anne.MunicipalityNumber);
            Assert.Equal("0005", anne.SchoolDistrict);
            Assert.Equal("01017012345", anne.MotherSSN);
            Assert.Equal(4, anne.ParentalResponsibilityType);
            var ola = response.Persons[1];
            Assert.Equal(3, ola.AddressProtection);
            Assert.Equal("", ola.Address1);
            Assert.Equal(0, ola.ParentalResponsibilityType);
        }

        [Fact]
        public void AHyphenatedFirstNameFollowedByAnotherName_KeepsEveryNameCapitalised()
        {
            var response = Read("{\"results\":[{\"nin\":\"01017012345\",\"name\":{\"givenName\":\"ANNE-marie KRISTIN\",\"familyName\":\"NORDMANN\"}}]}");

            Assert.Equal("Anne-Marie Kristin", response.Persons[0].FirstName);
        }
    }
}
