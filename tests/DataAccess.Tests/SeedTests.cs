using System.Data;
using OPUS.DataAccess;
using OPUS.Main;
using Xunit;

namespace DataAccess.Tests
{
    /// <summary>
    /// The predefined rows a new database is seeded with (OpusDBPredef), as DBModifier writes them.
    /// </summary>
    public class SeedTests
    {
        private class Writer : DBModifier
        {
            public string Insert(DataTable table)
            {
                PrepareSQLInsert(table);
                return InsertString;
            }
        }

        [Fact]
        public void NewDatabase_EachSeedTable_MakesItsInsert()
        {
            // A 6.0 database still has PhoneType; a 7.1 one has the later seeds (TreatmentColour ...).
            foreach (DB db in new[] { new DB(OpusAppVer.Opus60, 1200, OpusBuild.Norway), new DB(OpusAppVer.Opus71, 3000, OpusBuild.Norway) })
            {
                db.DBCulture = "nb-NO";
                foreach (DataTable table in new OpusDBPredef(db).AddPredefines())
                    Assert.StartsWith("if (Select count(*) from " + table.TableName + " Where ", new Writer().Insert(table));
            }
            // The cleaning/sterilizing code is a technician's code, as upgrade step 1652 sets it.
            DataTable codes = new OpusDBPredef(new DB(OpusAppVer.Opus71, 3000, OpusBuild.Norway) { DBCulture = "nb-NO" }).AddDataTable("TreatmentCode");
            Assert.Equal((int)eTreatmentCodeType.Technician, codes.Rows.Find(32100)["Type"]);
        }
    }
}
