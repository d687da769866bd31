/*
 * Builds the text of one view or stored procedure for a 7.1 database at build 3000 under different
 * editions, and checks which country-specific tables and columns appear in it. Each test pins only
 * fragments of the text, present or absent, so other changes to the text do not fail them.
 */
using System.Collections.Generic;
using OPUS.DataAccess;
using OPUS.Main;
using Xunit;

namespace DataAccess.Tests
{
    /// <summary>
    /// The views and procedures whose text depends on the edition (OpusBuild) of the database.
    /// </summary>
    public class EditionTests
    {
        /// <summary>
        /// The version and build number are fixed here, so two calls differ only in their edition.
        /// </summary>
        private static string View(string name, OpusBuild build)
        {
            return new OpusView(new DB(OpusAppVer.Opus71, 3000, build)).AddView(name).CommandLine;
        }

        [Fact]
        public void TreatmentView_JoinsTheRateTableOfItsCountry()
        {
            string norway = View("TreatmentView", OpusBuild.Norway);
            string sweden = View("TreatmentView", OpusBuild.Sweden);
            // InternalNorway joins no rate table at all; the insurance price list column comes
            // from a NULL cast instead, so the view keeps the column without the join.
            string internalNorway = View("TreatmentView", OpusBuild.InternalNorway);

            Assert.Contains("left OUTER join InsuranceRatesNo as InsuranceRates", norway);
            Assert.Contains("InsuranceRates.[RateHour] as insRateHour", norway);
            Assert.Contains("left OUTER join InsuranceRatesSe as InsuranceRates", sweden);
            Assert.DoesNotContain("InsuranceRatesNo", sweden);
            Assert.DoesNotContain("InsuranceRates", internalNorway);
            Assert.Contains("CAST(NULL as uniqueidentifier )  as insPriceListGUID", internalNorway);
        }

        [Fact]
        public void ClassicPasientView_ReadsTheSchoolColumnsOfItsCountry()
        {
            string norway = View("ClassicPasientView", OpusBuild.Norway);
            string sweden = View("ClassicPasientView", OpusBuild.Sweden);

            // Norway reads the class date and NSB status from their columns; Sweden gives NULL for
            // the date and takes its school ID as the district column.
            Assert.Contains("ClassDate as KlasseDato", norway);
            Assert.Contains("NSBStatus as NSBStatus", norway);
            Assert.Contains("NULL as KlasseDato", sweden);
            Assert.Contains("School_ID as KretsID", sweden);
        }

        [Fact]
        public void SelectRecordTextTables_SortsTheNorwegianInsurancesOnly()
        {
            string norway = new OpusSP(new DB(OpusAppVer.Opus71, 3000, OpusBuild.Norway)).AddSP("SelectRecordTextTables").CommandLine;
            string finland = new OpusSP(new DB(OpusAppVer.Opus71, 3000, OpusBuild.Finland)).AddSP("SelectRecordTextTables").CommandLine;

            // Only the Norwegian text sorts the insurance table on SortIndex; the Finnish text
            // reads its own rate table with no such sort.
            Assert.Contains("ORDER BY InsuranceRatesNo.SortIndex;", norway);
            Assert.Contains("InsuranceRatesFi", finland);
            Assert.DoesNotContain("SortIndex", finland);
        }
    }
}
