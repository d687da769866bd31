using System;
using System.Data;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Rallavik.SFM.Helpers;
using Xunit;

namespace Integration.Tests
{
    public class SfmRequestTests
    {
        private static string TokenWithScope(string scope)
        {
            var payload = Convert.ToBase64String(Encoding.UTF8.GetBytes("{\"scope\":\"" + scope + "\"}")).TrimEnd('=').Replace('+', '-').Replace('/', '_');
            return "e30." + payload + ".sig";
        }

        private static DataRow PatientRow(string personalNo, bool hasDNumber, string mobile)
        {
            var table = new DataTable();
            foreach (var name in new[] { "DisplayedPersonalNo", "FirstName", "LastName", "Address1", "City", "PostalCode", "Home", "Mobile", "Work" })
                table.Columns.Add(name, typeof(string));
            table.Columns.Add("ActorGuid", typeof(Guid));
            table.Columns.Add("HasDNumber", typeof(bool));
            table.Columns.Add("BirthDate", typeof(DateTime));
            table.Columns.Add("Sex", typeof(byte));
            table.Columns.Add("Active", typeof(bool));
            var row = table.NewRow();
            row["DisplayedPersonalNo"] = personalNo; row["FirstName"] = "Kari"; row["LastName"] = "Nordmann";
            row["Address1"] = "Storgata 1"; row["City"] = "Oslo"; row["PostalCode"] = "0155";
            row["Home"] = ""; row["Mobile"] = mobile; row["Work"] = "";
            row["ActorGuid"] = new Guid("11111111-2222-3333-4444-555555555555");
            row["HasDNumber"] = hasDNumber; row["BirthDate"] = new DateTime(1980, 3, 9); row["Sex"] = (byte)2; row["Active"] = true;
            return row;
        }

        [Fact]
        public void PatientRow_BecomesTheFhirPatientPayload()
        {
            var opusPatient = DataRowHelper.PatientToOpusPatient(PatientRow("090380-12345", true, "99887766"), "sfm-1");
            var json = JObject.Parse(JsonConvert.SerializeObject(ApiHelper.PayloadPatient(opusPatient)));

            Assert.Equal("Patient", (string)json["resourceType"]);
            Assert.Equal("sfm-1", (string)json["id"]);
            Assert.Equal("female", (string)json["gender"]);
            Assert.Equal("1980-03-09", (string)json["birthDate"]);
            Assert.Equal("urn:oid:2.16.578.1.12.4.1.4.14", (string)json["identifier"][0]["system"]);
            Assert.Equal("11111111-2222-3333-4444-555555555555", (string)json["identifier"][0]["value"]);
            Assert.Equal("urn:oid:2.16.578.1.12.4.1.4.2", (string)json["identifier"][1]["system"]);
            Assert.Equal("09038012345", (string)json["identifier"][1]["value"]);
            Assert.Single(json["telecom"]);
            Assert.Equal("mobile", (string)json["telecom"][0]["use"]);
            Assert.Equal("Storgata 1", (string)json["address"][0]["line"][0]);
        }

        [Fact]
        public void PatientWithoutAnElevenDigitNumber_CarriesOnlyItsActorGuid()
        {
            var json = JObject.Parse(JsonConvert.SerializeObject(ApiHelper.PayloadPatient(DataRowHelper.PatientToOpusPatient(PatientRow("12345", false, ""), ""))));

            Assert.Single(json["identifier"]);
            Assert.Empty(json["telecom"]);
        }

        [Fact]
        public void TheTokenScope_ChoosesTheApiVersionAndItsPaths()
        {
            var v2 = ApiHelper.GetVersionFromToken(TokenWithScope("openid e-helse:sfm.api/sfm.api2"));
            Assert.Equal(SfmApiVersion.V2, v2);
            Assert.Equal("/v2/Patient", ApiHelper.ToVersionedPath("/Patient", v2));
            Assert.Equal("api/v2/User/clearPin", ApiHelper.ToVersionedPath("api/User/clearPin", v2));

            var v1 = ApiHelper.GetVersionFromToken(TokenWithScope("e-helse:sfm.api/sfm.api"));
            Assert.Equal("/Patient", ApiHelper.ToVersionedPath("/Patient", v1));
            Assert.Equal(SfmApiVersion.V1, ApiHelper.GetVersionFromToken("not-a-jwt"));
        }
    }
}
