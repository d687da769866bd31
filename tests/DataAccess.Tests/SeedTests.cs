using System.Data;
using OPUS.DataAccess;
using OPUS.General;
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

        [Fact]
        public void NewDatabase_SettingsTheProgramReads_ReadThroughTheirGroups()
        {
            // 022's GroupSetting refuses a member its check does not list and throws for a code with no row: each of
            // these reads (055's booking and planner, 006's free-time search, 007's periodontal chart, 009's recall)
            // threw on a new database.
            DataTable rows = new OpusDBPredef(new DB(OpusAppVer.Opus71, 3000, OpusBuild.Norway) { DBCulture = "nb-NO" }).AddDataTable("Setting");
            GroupSetting planner = Group(rows, 3000), parod = Group(rows, 12000), record = Group(rows, 5000);
            for (PlannerSettings s = PlannerSettings.BookingModeProvider; s <= PlannerSettings.DELETE_BOOKING_CROSS_EMPLOYEES; s++)
                Assert.NotNull(planner[s].Value);
            for (ParodSettings s = ParodSettings.opParodType; s <= ParodSettings.eToothNumberingSystem; s++)
                Assert.NotNull(parod[s].Value);
            Assert.False(record[RecordSettings.ShowNoRecallAlert].ValueToBool());
            // frmBooking.PatientAndLists searches a moved booking's day from MaxStart to MinEnd (minutes): the whole day, not an empty window.
            Assert.True(planner[PlannerSettings.MaxStart].ValueToInt32() < planner[PlannerSettings.MinEnd].ValueToInt32());
        }

        [Fact]
        public void NewDatabase_SeedTable_IsFoundByName()
        {
            // AddPredefines keeps each table under its order number; the name lookup must find it there.
            DB db = new DB(OpusAppVer.Opus71, 3000, OpusBuild.Norway) { DBCulture = "nb-NO" };
            Assert.Equal("VAT", new OpusDBPredef(db).AddPredefines()["VAT"].TableName);
        }

        private static GroupSetting Group(DataTable rows, int groupCode)
        {
            GroupSetting group = new GroupSetting { GroupCode = groupCode };
            foreach (DataRow row in rows.Select("SettingGroupCode = " + groupCode))
                group[(int)row["SettingCode"]] = new OPUS.General.Setting(row);
            return group;
        }
    }
}
