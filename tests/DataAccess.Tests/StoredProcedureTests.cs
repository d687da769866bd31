using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;
using OPUS.Data.Main;
using OPUS.DataAccess;
using OPUS.DataAccess.Main;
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

        // A user's login (032 frmUser's save, frmLogin's new expiry date: 009 UpdatePermissionUser) goes to these
        // procedures with every column they declare: user name, display name, directory SID, password expiry (and
        // so the password history); it went as a password alone.
        [Fact]
        public void ExternalUserSave_SendsEveryParameterTheProceduresDeclare()
        {
            ExternalUserSave save = new ExternalUserSave();
            save.UpdateExternalUserToSource(new UserDS());
            Assert.Equal(CommandType.StoredProcedure, save.Type);
            Assert.Equal(Declared("InsertExternalUser"), save.Insert.Select(p => p.ParameterName));
            Assert.Equal(Declared("UpdateExternalUser"), save.Update.Select(p => p.ParameterName));
            Assert.All(save.Insert.Concat(save.Update), p => Assert.True(new UserDS().ExternalUser.Columns.Contains(p.SourceColumn)));
        }

        // A planner saved from 055's planner window goes to InsertPlanner/UpdatePlanner with every parameter they declare
        // (its start and end time too), each read from a column the planner selects give (ShowEmpHour, not ShowEmpHours).
        [Fact]
        public void PlannerSave_SendsEveryParameterTheProceduresDeclare()
        {
            PlannerSave save = new PlannerSave();
            save.UpdatePlannerToSource(new OPUS.Data.Scheduler.PlannerDS());
            Assert.Equal(Parameters("InsertPlanner"), save.Insert.Select(p => p.ParameterName));
            Assert.Equal(Parameters("UpdatePlanner"), save.Update.Select(p => p.ParameterName));
            string select = Procedure("SelectPlannerByID", OpusAppVer.Opus71, 3000).CommandLine;
            Assert.All(save.Insert.Concat(save.Update), p => Assert.Matches(new Regex(@"\b" + p.SourceColumn + @"\b", RegexOptions.IgnoreCase), select));
        }

        private static string[] Parameters(string name)
        {
            string text = Procedure(name, OpusAppVer.Opus71, 3000).CommandLine;
            return Regex.Matches(text.Substring(0, text.IndexOf("\nAS")), @"@\w+").Cast<Match>().Select(m => m.Value).ToArray();
        }

        private class PlannerSave : OPUS.DataAccess.Scheduler.PlannerModifier
        {
            public SqlParameter[] Insert, Update;

            protected override int SaveData(DataSet updatedDataSet, UpdateRowSource insertSource, UpdateRowSource updateSource, UpdateRowSource deleteSource)
            {
                Insert = insertParams;
                Update = updateParams;
                return 0;
            }
        }

        // A modifier's procedures (each row one modifier, its ...ToSource methods run on an empty set) get the parameters
        // they declare: a booking's periods moved or removed in 055's book go to UpdatePeriod/DeletePeriod with the
        // booking's key, not its timestamp.
        [Theory]
        [InlineData(typeof(PeriodSave))]
        public void Save_SendsTheParametersItsProceduresDeclare(System.Type modifier)
        {
            ISaveCapture save = (ISaveCapture)System.Activator.CreateInstance(modifier);
            foreach (System.Reflection.MethodInfo method in modifier.GetMethods().Where(m => m.Name.EndsWith("ToSource")))
                method.Invoke(save, new object[] { new DataSet() });
            Assert.NotEmpty(save.Sent);
            Assert.All(save.Sent, sent => Assert.Equal(Parameters(sent.Key), sent.Value.Select(p => p.ParameterName)));
        }

        private interface ISaveCapture
        {
            List<KeyValuePair<string, SqlParameter[]>> Sent { get; }
        }

        private class PeriodSave : OPUS.DataAccess.Scheduler.PeriodModifier, ISaveCapture
        {
            public List<KeyValuePair<string, SqlParameter[]>> Sent { get; } = new List<KeyValuePair<string, SqlParameter[]>>();

            protected override int SaveData(DataSet updatedDataSet, UpdateRowSource insertSource, UpdateRowSource updateSource, UpdateRowSource deleteSource)
            {
                foreach (var sent in new[] { new KeyValuePair<string, SqlParameter[]>(InsertString, insertParams), new KeyValuePair<string, SqlParameter[]>(UpdateString, updateParams), new KeyValuePair<string, SqlParameter[]>(DeleteString, deleteParams) })
                    if (sent.Key.Length > 0)
                        Sent.Add(sent);
                return 0;
            }
        }

        // A user made in 032 frmUser (New, CreateExternalUser's login row, the ticked groups) takes the keys that
        // InsertExternalUser and the user's insert give, before its user row and links are saved (Facade.UpdatePermissionUser).
        [Fact]
        public void NewUser_ItsUserRowAndLinksFollowTheSavedKeys()
        {
            UserDS ds = new UserDS();
            UserDS.UserRow user = ds.User.AddUserRow("ann");
            user.ExternalUserRow = ds.ExternalUser.AddExternalUserRow("ann", "Ann", "x", null, null);
            DataRow link = ds.lnkUserUserGroup.Rows.Add(user.UserID, System.Guid.NewGuid());
            user.ExternalUserRow.ExternalUserID = 42;
            user.UserID = 7;
            Assert.Equal(42, user.ExternalUser_ID);
            Assert.Equal(7, link["User_ID"]);
        }

        // The login (019 LoginServices.Login) finds the login by its own name, the one frmUser stores (the part
        // before a ':'), not by the user's name.
        [Fact]
        public void LoginLookup_ReadsTheLoginByItsOwnName()
        {
            ExternalUserRead read = new ExternalUserRead();
            read.GetExternalUserByUserName("ann", new UserDS());
            Assert.Equal(CommandType.StoredProcedure, read.Type);
            Assert.Equal(Declared(read.Name), read.Parameters);
        }

        private static string[] Declared(string name)
        {
            string text = Procedure(name, OpusAppVer.Opus71, 3000).CommandLine;
            Assert.Contains("[" + name + "]", text);
            return Regex.Matches(text.Substring(0, text.IndexOf("\nAS")), @"@\w+").Cast<Match>().Select(m => m.Value).ToArray();
        }

        private class ExternalUserRead : ExternalUserFetcher
        {
            public string Name;
            public string[] Parameters;
            public CommandType Type;

            protected override int GetData()
            {
                Name = SelectString;
                Parameters = selectParamsArrList.Cast<SqlParameter>().Select(p => p.ParameterName).ToArray();
                Type = CmdType;
                return 0;
            }
        }

        private class ExternalUserSave : ExternalUserModifier
        {
            public SqlParameter[] Insert, Update;
            public CommandType Type;

            protected override int SaveData(DataSet updatedDataSet, UpdateRowSource insertSource, UpdateRowSource updateSource, UpdateRowSource deleteSource)
            {
                Insert = insertParams;
                Update = updateParams;
                Type = CmdType;
                return 0;
            }
        }
    }
}
