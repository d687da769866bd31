/*
 * Parses a fixed JSON register reply of three people into person records with Response. DataFilter
 * then builds announcement rows from them for one settings row. The test checks the single row's
 * address, guardian and reason fields, and the per-child parent bookkeeping that DataFilter keeps
 * in its Parents dictionary.
 */
using System.Collections.Generic;
using System.Data;
using Newtonsoft.Json.Linq;
using Rallavik.PersonService;
using Rallavik.Privilix;
using Rallavik.Privilix.Commands;
using Xunit;

namespace Rallavik.ServiceModules.Tests
{
    // A register reply read into PRIVILIX person records (Response), then filtered into announcement rows for the
    // configured area (DataFilter) with the child's guardians taken from the downloaded guardians.
    public class PrivilixAnnouncementTests
    {
        /// <summary>
        /// The guardians' names come in mixed letter case and are expected back as "Kari Nordmann",
        /// so casing is normalised. The father has a death date and no address, and the child's
        /// municipality number is given without a leading zero.
        /// </summary>
        private const string Reply = @"{ 'results': [
  { 'nin': '01011512345', 'name': { 'givenName': 'OLA', 'familyName': 'nordmann' }, 'birth': { 'birthDate': '2015-01-01' },
    'residentialAddress': { 'streetAddress': { 'addressName': 'Storgata', 'addressNumber': { 'houseNumber': '1', 'houseLetter': 'A' },
      'city': { 'cityName': 'Oslo', 'postalCode': '0150' }, 'municipalityNumber': '301' }, 'basicStatisticalUnit': '5' },
    'familyRelations': [ { 'relatedPersonRole': 'Mother', 'relatedPersonNin': '02028012345' }, { 'relatedPersonRole': 'Father', 'relatedPersonNin': '03037512345' } ],
    'parentalResponsibility': [ { 'responsibilityType': 'Mother', 'responsibleNin': '02028012345' }, { 'responsibilityType': 'Father', 'responsibleNin': '03037512345' } ] },
  { 'nin': '02028012345', 'name': { 'givenName': 'kari', 'familyName': 'NORDMANN' }, 'birth': { 'birthDate': '1980-02-02' },
    'residentialAddress': { 'streetAddress': { 'addressName': 'Storgata', 'municipalityNumber': '0301' } } },
  { 'nin': '03037512345', 'name': { 'givenName': 'Per', 'familyName': 'Hansen' }, 'birth': { 'birthDate': '1975-03-03' },
    'death': { 'deathDate': '2024-05-01' } } ] }";

        [Fact]
        public void ReplyBecomesAnnouncementOfTheAreaWithItsGuardians()
        {
            var persons = new Response(JObject.Parse(Reply), false, ApiAccessType.FullAccess).Persons;
            Assert.Equal(3, persons.Count);

            var settings = new DataTable();
            settings.Columns.Add("Area");
            settings.Columns.Add("AreaType");
            // The area value is the four-digit municipality followed by the four-digit district.
            // The child's "301" and unit "5" only match it once padded to 0301 and 0005.
            settings.Rows.Add("03010005", "1");
            // The last two parsed people, the mother and the father, are the downloaded guardians
            // that DataFilter looks up.
            var filter = new DataFilter { PSGuardians = persons.GetRange(1, 2) };

            var rows = filter.GetAnnouncementsFromPRIVILIXData(7, settings.Rows[0], persons).Announcement;

            // Only the child lives in school district 0005 of municipality 0301.
            var row = Assert.Single(rows);
            Assert.Equal("01011512345", row.PersonalNo);
            Assert.Equal("Storgata 1A", row.Address1);
            Assert.Equal("03010005", row.SearchCriteria1);
            Assert.Equal(1, row.ParentalResponsibilityType);
            // The living mother fills the first guardian slot and is kept. The father, who has a
            // death date, fills the second slot and is flagged for removal, and his number is
            // listed in DeceasedSsns.
            Assert.Equal("Kari Nordmann", row.GuardianName);
            Assert.False(row.GuardianToRemove);
            Assert.Equal("03037512345", row.Guardian2PersonalNo);
            Assert.True(row.Guardian2ToRemove);
            Assert.Equal(4, row.Reason1);
            Assert.True(filter.Parents["01011512345"].AllParentsRead);
            Assert.Equal(new List<string> { "03037512345" }, filter.Parents["01011512345"].DeceasedSsns);
            // The mother's municipality code is kept as she gave it, keyed by her national number.
            Assert.Equal("0301", filter.Parents["01011512345"].MunicipalityCodes["02028012345"]);
        }
    }
}
