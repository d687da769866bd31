using System.Collections.Generic;
using System.Linq;
using OPUS.DataAccess;
using OPUS.Main;
using Xunit;

namespace DataAccess.Tests
{
    /// <summary>
    /// The T-SQL that MSSQLDM makes from a table of OpusTables, for the version and build of the DB.
    /// </summary>
    public class SchemaTests
    {
        private static string CreateScript(short dbVer, OpusAppVer appVer = OpusAppVer.Opus71)
        {
            DB db = new DB(appVer, dbVer, OpusBuild.Norway);
            Table table = new OpusTables(db).AddTable("EmployeeActor");
            return MSSQLDM.GetCreateTableScript(table);
        }

        [Fact]
        public void CreateTable_HoldsFieldsKeyAndDefaults()
        {
            string sql = CreateScript(3099);

            Assert.StartsWith("CREATE TABLE [dbo].[EmployeeActor] (", sql);
            Assert.Contains("[ActorID] int NOT NULL", sql);
            Assert.Contains("[EmployeeType] tinyint NOT NULL CONSTRAINT [DC_EmployeeActor_EmployeeType] DEFAULT (1)", sql);
            Assert.Contains("[BudgetedHourlyRevenue] decimal(9, 2) NULL", sql);
            Assert.Contains("[EPrescriptionUsername] nvarchar(50) NULL", sql);
            Assert.Contains("CONSTRAINT [PK_EmployeeActor_ActorID] PRIMARY KEY CLUSTERED ([ActorID])", sql);
            Assert.EndsWith("\n)", sql);
        }

        [Fact]
        public void CreateTable_TakesTheFieldsOfItsVersion()
        {
            // OptionalEmployeeNo is an int until 2397 and a varchar(20) from then on; fields of later
            // builds are not there yet, and expired ones are gone.
            string before = CreateScript(2300);
            string after = CreateScript(3099);

            Assert.Contains("[OptionalEmployeeNo] int NULL", before);
            Assert.DoesNotContain("[SfmAdmin]", before);
            Assert.Contains("[EmployeeID] varchar(20) NULL", CreateScript(1200, OpusAppVer.Opus60));
            Assert.Contains("[OptionalEmployeeNo] varchar(20) NULL", after);
            Assert.DoesNotContain("[OptionalEmployeeNo] int", after);
            Assert.DoesNotContain("[EmployeeID]", after);
            Assert.Contains("[SfmAdmin] bit NULL", after);
        }
    }
}
