using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Data.SqlClient;
using System.Reflection;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.Main;
using Xunit;

namespace DataAccess.Tests
{
    /// <summary>
    /// Which upgrade steps OpusUpdate runs for a database version and build.
    /// </summary>
    public class UpgradeTests
    {
        private static List<string> Pending(OpusBuild build, short targetAppVer, int dbVer, Dictionary<short, short> track)
        {
            DataDBVersion version = new DataDBVersion();
            version.AppVer = targetAppVer;
            version.DBVer = dbVer;
            version.CurrentBuild = build;
            OpusUpdate update = new OpusUpdate(version, new MSSQLDM());
            return update.GetPendingSteps(track).Select(m => m.Name).ToList();
        }

        [Fact]
        public void Steps_AfterTheDatabaseVersion_ForItsBuild_InOrder()
        {
            var track = new Dictionary<short, short> { { 60, 1100 } };
            List<string> norway = Pending(OpusBuild.Norway, 60, 601100, track);
            List<string> sweden = Pending(OpusBuild.Sweden, 60, 601100, track);

            Assert.Equal(new[] { "Update1101", "Update1102", "Update1104" }, norway.Take(3));
            Assert.DoesNotContain("Update1100", norway);
            Assert.DoesNotContain("Update1103", norway);
            Assert.Equal(new[] { "Update1101", "Update1102", "Update1103", "Update1105" }, sweden.Take(4));
        }

        [Fact]
        public void Steps_OfLaterProgramVersions_AreNotRun()
        {
            // Update1969 belongs to 7.1: a program of version 6.0 leaves it for later.
            var track = new Dictionary<short, short> { { 60, 1100 } };

            Assert.DoesNotContain("Update1969", Pending(OpusBuild.Norway, 60, 601100, track));
            Assert.Contains("Update1969", Pending(OpusBuild.Norway, 71, 601100, track));
        }

        [Fact]
        public void Steps_Of71_FromTheirOnlyBuiltCopies_AreRun()
        {
            // Steps that stand only in OpusUpdate.Updates2173To2255, .Updates2256To2283, .Updates2502To2563 and .Updates2564To2595 run;
            // a step that another file also holds runs once.
            var track = new Dictionary<short, short> { { 60, 1999 }, { 71, 2172 } };

            List<string> steps = Pending(OpusBuild.Norway, 71, 712172, track);

            Assert.Contains("Update2173", steps);
            Assert.Contains("Update2256", steps);
            Assert.Contains("Update2510", steps);
            Assert.Contains("Update2566", steps);
            Assert.Single(steps, s => s == "Update2284");
            Assert.True(steps.IndexOf("Update2255") < steps.IndexOf("Update2256"));
        }

        [Fact]
        public void Steps_NewerThanTheTrackedVersionOfTheirProgramVersion_RunAgain()
        {
            // A database at 7.1 whose 6.0 steps were tracked only up to 1100 gets the later 6.0
            // steps too.
            var track = new Dictionary<short, short> { { 60, 1100 }, { 71, 2500 } };

            List<string> steps = Pending(OpusBuild.Norway, 71, 712500, track);

            Assert.Contains("Update1101", steps);
            Assert.DoesNotContain("Update1100", steps);
        }

        [Fact]
        public void Step2878_RebuildsTheDanishPriceList_ItsFirstSqlGoesToTheServer()
        {
            // A step whose price list rebuild waited for Supply: run by its number, it sends its own
            // DELETE first; the run ends at the connection (no server here).
            LoginInfo login = new LoginInfo();
            login.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=Opus;User ID=opus;Password=a;Connect Timeout=1";
            DataDBVersion version = new DataDBVersion();
            version.CurrentBuild = OpusBuild.Denmark;
            MSSQLDM dm = new MSSQLDM();
            dm.LoginInfo = login;
            OpusUpdate update = new OpusUpdate(version, dm);
            MethodInfo step = typeof(OpusUpdate).GetMethod("Update" + 2878);

            var ex = Assert.Throws<TargetInvocationException>(() => step.Invoke(update, null));

            SqlException sql = Assert.IsAssignableFrom<SqlException>(ex.InnerException);
            Assert.Equal("DELETE FROM Prices WHERE PriceList_GUID = '0A59C942-843D-4337-A40F-0F3872B49738';", sql.Data["OriginalSql"]);
        }

        [Fact]
        public void Convert6375_RunByItsNumber_ReadsTheStoredPaymentResponses()
        {
            // The zero-amount payment step (first-schema responses) runs by its number; its SELECT
            // reaches the connection (no server here) and the step fails under its own name.
            LoginInfo login = new LoginInfo();
            login.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=Opus;User ID=opus;Password=a;Connect Timeout=1";
            MSSQLDM dm = new MSSQLDM();
            dm.LoginInfo = login;

            var ex = Assert.Throws<OpusException>(() => dm.RunConvert((short)6375));

            Assert.Equal("Convert6375_Update0AmountPaymentResponse", ex.Message);
        }

        [Fact]
        public void SchemeWeekIndex_AcrossAYearEndingOnSunday_CountsTheWeeksOfTheNewYear()
        {
            // The working-hours conversion picks a scheme's week row by the week count from its
            // start: 2017 ends on a Sunday, so the week of 8 January 2018 is the scheme's third.
            DataTable schemes = new DataTable();
            schemes.Columns.Add("SchemeType", typeof(short));
            schemes.Columns.Add("StartDate", typeof(DateTime));
            schemes.Columns.Add("WeekType", typeof(short));
            DataRow scheme = schemes.Rows.Add((short)1, new DateTime(2017, 12, 25), (short)4);
            OpusConvert convert = new OpusConvert(new MSSQLDM(), new LoginInfo());
            MethodInfo weekIndex = typeof(OpusConvert).GetMethod("GetWeekIndex", BindingFlags.NonPublic | BindingFlags.Instance);
            CultureInfo culture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture;
            try
            {
                Assert.Equal((short)3, weekIndex.Invoke(convert, new object[] { scheme, new DateTime(2018, 1, 8) }));
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
            }
        }
    }
}
