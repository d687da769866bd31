using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using OPUS.Data.Main;
using OPUS.DataAccess;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.General;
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

        // A database between builds 1327 and 2962 gets SelectWorkPeriodList's text (the upgrades' CreateSP needs one).
        [Fact]
        public void WorkPeriodList_HasItsTextBetweenBuilds1327And2962()
        {
            Assert.Contains("CREATE PROCEDURE dbo.SelectWorkPeriodList", Procedure("SelectWorkPeriodList", OpusAppVer.Opus70, 1700).CommandLine);
        }

        // An Icelandic database below build 1198 gets SelectRecordTextTables from the Iceland texts; they are filed
        // under the procedure they create, the name the upgrade drops and looks them up by.
        [Fact]
        public void IcelandRecordTextTables_AreFiledUnderTheProcedureTheyCreate()
        {
            foreach (short dbVer in new short[] { 1100, 1190 })
                Assert.Equal("SelectRecordTextTables", new OpusSP(new DB(OpusAppVer.Opus60, dbVer, OpusBuild.Iceland)).AddSP("SelectRecordTextTables").Name);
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

        // A modifier's saves (each row a modifier and its saves, run on an empty set, whose missing table ends them after
        // their commands are built) send each procedure's newest text only parameters it declares, and every one it
        // declares without a default (names without case, a bare name with the @ SqlClient puts before it, as SQL Server
        // and the texts themselves take them): a booking's periods, an address, a team's removal, a recall's setting,
        // import and time desires, a price's treatment-code link and a new price list (CreateNewPriceList), a patient (the
        // newest UpdatePatient and UpdateDentalPatient were marked for no build), and the employee, computer, office,
        // enterprise, business and health saves whose newest texts were marked so too; a Swedish FK patient of every
        // generation (its comment too).
        [Theory]
        [InlineData(typeof(OPUS.DataAccess.Scheduler.PeriodModifier), "UpdatePeriodToSource DeletePeriodToSource")]
        [InlineData(typeof(AddressModifier), "UpdateAddressToSource DeleteAddressToSource")]
        [InlineData(typeof(TeamModifier), "UpdateTeamToSource DeleteTeamToSource")]
        [InlineData(typeof(OPUS.DataAccess.Scheduler.RecallModifier), "UpdateRecallSettingToSource UpdateRecallImportToSource UpdateRecallTimeDesiresToSource")]
        [InlineData(typeof(PriceModifier), "UpdatelnkPriceTreatmentCodeToSource CreateNewPricelist")]
        [InlineData(typeof(PatientModifier), "UpdatePatientToSource UpdateDentalPatientToSource")]
        [InlineData(typeof(EmployeeModifier), "UpdateEmployeeToSource")]
        [InlineData(typeof(ComputerModifier), "DeleteComputerToSource")]
        [InlineData(typeof(OfficeModifier), "DeleteOfficeToSource")]
        [InlineData(typeof(EnterpriseModifier), "DeleteEnterpriseToSource")]
        [InlineData(typeof(BusinessModifier), "DeleteBusinessToSource")]
        [InlineData(typeof(OPUS.DataAccess.Dental.Health.HealthModifier), "Update UpdateHealthField UpdateHealthProp UpdateMedicament UpdateMedicamentList")]
        [InlineData(typeof(OPUS.DataAccess.Dental.TandenModifier), "UpdateSeFkPatientActor UpdateSeFkPatientActor_V2 UpdateSeFkPatientActor_V3", OpusBuild.Sweden)]
        public void Save_SendsTheParametersItsProceduresDeclare(System.Type modifier, string saves, OpusBuild build = OpusBuild.Norway)
        {
            List<KeyValuePair<string, SqlParameter[]>> sent = new List<KeyValuePair<string, SqlParameter[]>>();
            foreach (MethodInfo method in modifier.GetMethods().Where(m => saves.Split(' ').Contains(m.Name)))
            {
                OPUSModifier save = (OPUSModifier)System.Activator.CreateInstance(modifier);
                save.LoginInfo = new LoginInfo();
                try { method.Invoke(save, method.GetParameters().Select(p => p.ParameterType == typeof(DataSet) ? new DataSet() : System.Activator.CreateInstance(p.ParameterType)).ToArray()); }
                catch (TargetInvocationException e) when (e.InnerException is System.InvalidOperationException) { }
                sent.AddRange(Commands(save));
            }
            Assert.NotEmpty(sent);
            Assert.All(sent, s => AssertSends(s.Key, s.Value, build));
        }

        // The procedures a modifier's commands name, with their parameters (its text commands aside).
        private static IEnumerable<KeyValuePair<string, SqlParameter[]>> Commands(OPUSModifier save)
        {
            const BindingFlags hidden = BindingFlags.NonPublic | BindingFlags.Instance;
            if ((CommandType)typeof(OPUSDataAccessor).GetProperty("CmdType", hidden).GetValue(save) != CommandType.StoredProcedure)
                yield break;
            foreach (string kind in new[] { "Insert", "Update", "Delete" })
            {
                string name = (string)typeof(OPUSModifier).GetProperty(kind + "String", hidden).GetValue(save);
                if (name.Length > 0)
                    yield return new KeyValuePair<string, SqlParameter[]>(name.Trim('[', ']'), (SqlParameter[])typeof(OPUSModifier).GetField(kind.ToLower() + "Params", hidden).GetValue(save) ?? new SqlParameter[0]);
            }
        }

        // Calls built from values: a user's groups (019 PermissionUserServices.GetUser) come from the procedure that returns
        // the links, keeping the user's own (no procedure selects them by user); a patient's health (GetHealthByCID),
        // a user made by the logins' conversion (070 Convert6044, InsertUser) and a group read by its key (032 frmUser,
        // frmLogin: SelectUserGroupById) send every parameter their procedures need.
        [Fact]
        public void ValueCalls_SendTheParametersTheirProceduresDeclare()
        {
            GroupsRead groups = new GroupsRead();
            UserDS user = (UserDS)groups.GetByUser(7, new UserDS());
            Assert.Equal(new object[] { 7 }, user.lnkUserUserGroup.Rows.Cast<DataRow>().Select(r => r["User_ID"]));
            HealthRead health = new HealthRead();
            health.GetHealthByCID(7, false);
            UserInsert insert = new UserInsert();
            insert.InsertUser(1, 2, "Ann", "AN", "ann", null, null, true, null);
            AssertSends(groups.Name, groups.Parameters, OpusBuild.Norway);
            AssertSends(health.Name, health.Parameters, OpusBuild.Norway);
            AssertSends(insert.Name, insert.Parameters, OpusBuild.Norway);
            GroupRead group = new GroupRead();
            group.GetUserGroupByID(System.Guid.NewGuid(), new UserGroupDS());
            AssertSends(group.Name, group.Parameters, OpusBuild.Norway);
        }

        // A pivot report's dates (032 frmPivotGridParameters writes them as yyyy-MM-dd) reach its procedure as dates, not
        // as day-month-year text that the server reads month first.
        [Fact]
        public void PivotReportDates_AreSentAsDates()
        {
            PivotRead read = new PivotRead();
            read.GetPivotReportData("EXEC PivotReport @DateFrom", "Report", System.Xml.Linq.XDocument.Parse(
                "<PivotGridParam ParamType=\"1\"><Param><Parametername>@DateFrom</Parametername><ParameterValue>2024-03-05</ParameterValue></Param></PivotGridParam>"));
            Assert.Equal(new System.DateTime(2024, 3, 5), read.Parameters.Single().Value);
        }

        private class PivotRead : PivotReportDataFetcher
        {
            public SqlParameter[] Parameters;

            protected override int GetData()
            {
                Parameters = selectParamsArrList.Cast<SqlParameter>().ToArray();
                return 0;
            }
        }

        private static void AssertSends(string procedure, IEnumerable<SqlParameter> parameters, OpusBuild build)
        {
            string text = new OpusSP(new DB(OpusAppVer.Opus71, short.MaxValue, build)).AddSP(procedure).CommandLine ?? "";
            Assert.True(text.Length > 0, procedure + " has no text for " + build);
            string head = Regex.Replace(text, @"/\*.*?\*/|--[^\n]*", "", RegexOptions.Singleline);
            head = head.Substring(0, Regex.Match(head, @"\bAS\b", RegexOptions.IgnoreCase).Index);
            Dictionary<string, bool> declared = Regex.Matches(head, @"(@\w+)([^@]*)").Cast<Match>()
                .ToDictionary(m => m.Groups[1].Value, m => m.Groups[2].Value.Contains("="), System.StringComparer.OrdinalIgnoreCase);
            string[] sent = parameters.Where(p => p.Direction != ParameterDirection.ReturnValue).Select(p => "@" + p.ParameterName.TrimStart('@')).ToArray();
            Assert.Equal(new string[0], sent.Where(n => !declared.ContainsKey(n)).Select(n => procedure + " lacks " + n));
            Assert.Equal(new string[0], declared.Where(d => !d.Value && !sent.Contains(d.Key, System.StringComparer.OrdinalIgnoreCase)).Select(d => procedure + " needs " + d.Key));
        }

        private class GroupsRead : UserUserGroupFetcher
        {
            public string Name;
            public SqlParameter[] Parameters;

            protected override int GetData()
            {
                Name = SelectString;
                Parameters = selectParamsArrList.Cast<SqlParameter>().ToArray();
                DataSetToUse.Tables["lnkUserUserGroup"].Rows.Add(7, System.Guid.NewGuid());
                DataSetToUse.Tables["lnkUserUserGroup"].Rows.Add(8, System.Guid.NewGuid());
                return 2;
            }
        }

        private class HealthRead : OPUS.DataAccess.Dental.Health.HealthFetcher
        {
            public string Name;
            public SqlParameter[] Parameters;

            protected override int GetData()
            {
                Name = SelectString;
                Parameters = selectParamsArrList.Cast<SqlParameter>().ToArray();
                return 0;
            }

            protected override void SetDataSetRelations() { }
        }

        private class GroupRead : UserGroupFetcher
        {
            public string Name;
            public SqlParameter[] Parameters;

            protected override int GetData()
            {
                Name = SelectString;
                Parameters = selectParamsArrList.Cast<SqlParameter>().ToArray();
                return 0;
            }
        }

        private class UserInsert : UserModifier
        {
            public string Name;
            public SqlParameter[] Parameters;

            protected override object SaveDataScalar()
            {
                Name = InsertString;
                Parameters = insertParams;
                return 1;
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
