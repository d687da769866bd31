using OPUS.DataAccess;
using OPUS.Main;
using Xunit;

namespace DataAccess.Tests
{
    /// <summary>
    /// Which text of a stored procedure OpusSP gives for the version of the database.
    /// </summary>
    public class StoredProcedureTests
    {
        private static SP Procedure(string name, OpusAppVer appVer, short dbVer)
        {
            return new OpusSP(new DB(appVer, dbVer, OpusBuild.Norway)).AddSP(name);
        }

        [Fact]
        public void AddSP_TakesTheTextValidForTheDatabaseVersion()
        {
            SP update62 = Procedure("UpdateEnterprise", OpusAppVer.Opus62, 1600);
            SP update70 = Procedure("UpdateEnterprise", OpusAppVer.Opus70, 1800);
            SP recall = Procedure("InsertRecall", OpusAppVer.Opus71, 1900);

            Assert.Equal(OpusAppVer.Opus62, update62.ExpAppVer);
            Assert.Equal((short)1646, update62.ExpDBVer);
            Assert.Equal(OpusAppVer.Opus71, update70.ExpAppVer);
            Assert.Equal((short)1972, update70.ExpDBVer);
            Assert.Contains("CREATE PROCEDURE", update70.CommandLine);
            Assert.Equal((short)1913, recall.ExpDBVer);
            Assert.Contains("CREATE PROCEDURE dbo.InsertRecall", recall.CommandLine);
        }
    }
}
