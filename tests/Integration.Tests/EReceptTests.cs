/*
 * Test ProxyForskrivningsModulAdapter against a recording fake of IForskrivningsModul: each test
 * sets a canned reply XML, calls one adapter method with a patient row, then checks both the
 * request XML the adapter built and the result it parsed from the reply. The fake answers every
 * operation the same way, so one pair of fields serves all calls.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Entities.Eprescription;
using Rallavik.ERecept.Adapters;
using Rallavik.ERecept.Interfaces;
using Xunit;

namespace Integration.Tests
{
    // 021: the adapter turns OPUS rows into the FM EPJ API request XML and the FM's reply XML into OPUS results.
    public class EReceptTests
    {
        /// <summary>
        /// Namespace the canned replies are declared in, so the adapter's reply parsing is
        /// exercised on XML in this namespace.
        /// </summary>
        private const string Ns = "http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2018-07-30";

        private sealed class RecordingModule : IForskrivningsModul
        {
            public string Request;
            public string Reply;
            /// <summary>
            /// Keeps only the latest request, so each test inspects the XML of its single adapter
            /// call.
            /// </summary>
            private string Answer(string xml) { Request = xml; return Reply; }
            public string LesAntallMeldingerForSignering(string xml) { return Answer(xml); }
            public string LesCave(string xml) { return Answer(xml); }
            public string LesSisteVibCaveOppdatering(string xml) { return Answer(xml); }
            public string LesTakst(string xml) { return Answer(xml); }
            public string LesVarerIBruk(string xml) { return Answer(xml); }
            public string LesVarslinger(string xml) { return Answer(xml); }
            public string Lukk(string xml) { return Answer(xml); }
            public string SkrivBrukerInfo(string xml) { return Answer(xml); }
            public string SkrivCave(string xml) { return Answer(xml); }
            public string SkrivKorrespondanseInfo(string xml) { return Answer(xml); }
            public string SlaSammenPasienter(string xml) { return Answer(xml); }
            public string StartInbox(string xml) { return Answer(xml); }
            public string StartPasient(string xml) { return Answer(xml); }
            public bool IsFMApiAvailable() { return true; }
        }

        private static DataRow Patient()
        {
            var t = new DataTable();
            foreach (var c in new[] { "LastName", "FirstName", "BirthDate", "Sex", "PersonalNO", "DisplayedPersonalNo", "ActorId",
                                      "Address1", "PostalCode", "City", "MunicipalityCode", "Home", "Mobile", "Work" })
                t.Columns.Add(c);
            t.Columns.Add("HasDNumber", typeof(bool));
            t.Columns.Add("HasHNumber", typeof(bool));
            // Values are positional, in the column order added above, ending with the two flags:
            // HasDNumber true, HasHNumber false. Home and Work are empty, so Mobile is the only
            // phone number given.
            return t.Rows.Add("Nordmann", "Kari", "1980-01-01", "2", "01018012345", "010180-12345", "77",
                              "Storgata 1", "0150", "Oslo", "", "", "98765432", "", true, false);
        }

        [Fact]
        public void StartPasient_SendsThePatientAndReadsTheReturnCode()
        {
            // The reply's Returkode is mapped to an EprescriptionErrorCode and its Feilmelding to
            // ErrorMessage; here code 1 becomes USER_NOT_AUTHORIZED.
            var module = new RecordingModule { Reply = "<StartPasientSvar xmlns=\"" + Ns + "\"><Returkode>1</Returkode><Feilmelding>Ingen tilgang</Feilmelding></StartPasientSvar>" };
            var org = new FMOrganization { HerId = "123", OrganizationName = "Klinikken", ReshId = "456" };

            var response = new ProxyForskrivningsModulAdapter(module).StartPasient(Patient(), "user", "pw", "Dr. Hansen", org);

            Assert.Contains("<Id>01018012345</Id>", module.Request);        // D-number flag: sent as DNR, dashes stripped
            Assert.Contains("V=\"DNR\"", module.Request);
            Assert.Contains("<Id>77</Id>", module.Request);                 // the actor id always goes as XXX
            Assert.Contains("V=\"tel:98765432\"", module.Request);
            // The organization's HerId from FMOrganization is copied into the request.
            Assert.Contains("<HerId>123</HerId>", module.Request);
            Assert.Equal(EprescriptionErrorCode.USER_NOT_AUTHORIZED, response.ReturnCode);
            Assert.Equal("Ingen tilgang", response.ErrorMessage);
        }

        [Fact]
        public void LesCave_MapsEachCaveEntry()
        {
            // One CAVE entry carrying drug, reaction, source, probability, severity, age when
            // discovered and registration date; return code 0 maps to OK.
            var module = new RecordingModule { Reply =
                "<LesCaveSvar xmlns=\"" + Ns + "\"><Returkode>0</Returkode>" +
                "<CAVE><CAVEId>c1</CAVEId><LegemiddelMerkevare><ATCKode V=\"N02BE01\" DN=\"Paracetamol\"/><LegemiddelId>L1</LegemiddelId><LegemiddelNavn>Paracet</LegemiddelNavn></LegemiddelMerkevare>" +
                "<Reaksjon DN=\"Utslett\"/><Kilde DN=\"Pasient\"/><Sannsynlighet DN=\"Sannsynlig\"/><Alvorlighetsgrad DN=\"Alvorlig\"/>" +
                "<Oppdaget><Alder>12</Alder></Oppdaget><RegisteringsDato>2020-05-01T00:00:00</RegisteringsDato></CAVE></LesCaveSvar>" };

            // The last argument is a HerId string here, not an FMOrganization as in StartPasient.
            var cave = new ProxyForskrivningsModulAdapter(module).LesCave(Patient(), "user", "pw", "123");

            Assert.Equal(EprescriptionErrorCode.OK, cave.Response.ReturnCode);
            var item = Assert.Single(cave.CaveList);
            Assert.Equal("c1", item.CaveId);
            // GetFullDescription joins the entry's fields into labelled Norwegian text; the ATC
            // line combines the code from the V attribute with the DN name, and Alder feeds the
            // age phrase.
            var text = cave.GetFullDescription();
            Assert.Contains("Legemiddel: Paracet", text);
            Assert.Contains("Reaksjon: Utslett", text);
            Assert.Contains("ATC: N02BE01, Paracetamol", text);
            Assert.Contains("Først oppdaget ved 12 år", text);
        }
    }
}
