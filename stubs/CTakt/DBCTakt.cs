// Stands in for the database class of the CTakt component (ProgId CTakt.DBCTakt; a COM server, not rebuilt)
// over the ADODB replacement: the C-takt cases (table CTakt: CTaktID, CaseID, FHP_ID) and the patients' C-takt
// user names (table CTaktPasient: PID, UserName) in the program's own database, read and written with
// parameters. Members whose tables the program does not show are not part of the stand-in.
// Compiled into Interop.CTakt; BCTakt's stand-in works through it.
using System;
using System.Runtime.InteropServices;
using ADODB;

namespace CTakt.Server
{
    [ProgId("CTakt.DBCTakt"), Guid("6D38BA4F-025F-4CAF-A15E-12A1A5A7566F"), ClassInterface(ClassInterfaceType.None)]
    public class DBCTakt : global::CTakt.DBCTakt
    {
        private Connection connection;

        public DBCTakt()
        {
        }

        /// <summary>The connection string the component was started with (BCTakt.InitCTakt).</summary>
        internal string ConnectionString { get; set; }

        public void InitConnection()
        {
            if (connection != null) return;
            Connection con = new Connection();
            con.Open(ConnectionString ?? "");
            connection = con;
        }

        private Recordset Run(string sql, params object[] values)
        {
            InitConnection();
            Command cmd = new Command { ActiveConnection = connection, CommandText = sql, CommandType = CommandTypeEnum.adCmdText };
            foreach (object value in values)
            {
                string text = value as string;
                cmd.Parameters.Append(text != null
                    ? cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, text.Length), text)
                    : cmd.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, value));
            }
            object recordsAffected;
            object parameters = Type.Missing;
            return cmd.Execute(out recordsAffected, ref parameters);
        }

        /// <summary>The first field of the first row, or null when there is no row.</summary>
        private object Scalar(string sql, params object[] values)
        {
            Recordset rs = Run(sql, values);
            if (rs == null || rs.State == (int)ObjectStateEnum.adStateClosed || rs.EOF) return null;
            object value = rs.Fields[0].Value;
            return value is DBNull ? null : value;
        }

        public int GetCTaktIdByFHPId(ref int FHPId)
        {
            object id = Scalar("SELECT CTaktID FROM CTakt WHERE FHP_ID = ?", FHPId);
            return id == null ? 0 : Convert.ToInt32(id);
        }

        public string GetCaseIdByCTaktId(ref int CTaktId)
        {
            object caseId = Scalar("SELECT CaseID FROM CTakt WHERE CTaktID = ?", CTaktId);
            return caseId == null ? "" : Convert.ToString(caseId);
        }

        public string GetCTaktUserByPID(ref int PID)
        {
            object name = Scalar("SELECT UserName FROM CTaktPasient WHERE PID = ?", PID);
            return name == null ? "" : Convert.ToString(name);
        }

        public void AddNewCTaktUser(ref int PID, ref string UserName)
        {
            Run("INSERT INTO CTaktPasient (PID, UserName) VALUES (?, ?)", PID, UserName ?? "");
        }

        public void UpdateCTaktUser(ref int PID, ref string UserName)
        {
            Run("UPDATE CTaktPasient SET UserName = ? WHERE PID = ?", UserName ?? "", PID);
        }

        public void DeleteCTaktUser(ref int PID)
        {
            Run("DELETE FROM CTaktPasient WHERE PID = ?", PID);
        }

        private static Exception NotInStandIn(string member)
        {
            return new NotSupportedException("CTakt.DBCTakt." + member + " is not part of the stand-in.");
        }

        public void DeleteFHP(ref int FHPId) { throw NotInStandIn("DeleteFHP"); }
        public void DeleteCase(ref string CaseId) { throw NotInStandIn("DeleteCase"); }
        public bool CaseExists(ref int FHPId, ref int CaseTypeId) { throw NotInStandIn("CaseExists"); }
        public bool CaseExistsPID(ref int PID, ref int CaseTypeId, ref string CaseId) { throw NotInStandIn("CaseExistsPID"); }
        public Recordset GetFHPById(ref int FHPId) { throw NotInStandIn("GetFHPById"); }
        public Recordset GetBIDById(ref int BID) { throw NotInStandIn("GetBIDById"); }
        public Recordset GetRIDById(ref int RID) { throw NotInStandIn("GetRIDById"); }
        public Recordset GetPIDById(ref int PID) { throw NotInStandIn("GetPIDById"); }
        public string GetCityByPostnr(ref int Postnr) { throw NotInStandIn("GetCityByPostnr"); }
        public bool PreRequestCostExists(ref int FHPId) { throw NotInStandIn("PreRequestCostExists"); }
        public Recordset GetPreRequestCostByFHPid(ref int FHPId) { throw NotInStandIn("GetPreRequestCostByFHPid"); }
        public void AddNewCase(ref int PID, ref int BID, ref int RID, ref string CaseId, ref int FHP_ID, ref int CaseTypeId, ref int StatusCode, ref string CTaktUser, ref string OpusCaseId) { throw NotInStandIn("AddNewCase"); }
        public void UpdateCaseById(ref int CTaktId, ref string CaseId, ref int CaseStatus) { throw NotInStandIn("UpdateCaseById"); }
        public void UpdateCase(ref string CaseId, ref int OpusId, ref int CaseStatus, ref int CaseTypeId) { throw NotInStandIn("UpdateCase"); }
        public Recordset GetPatientByPID(ref int PID) { throw NotInStandIn("GetPatientByPID"); }
        public Recordset GetPatientSSNByPID(ref int PID) { throw NotInStandIn("GetPatientSSNByPID"); }
        public string GetCTaktUserByCode1(ref int Code1) { throw NotInStandIn("GetCTaktUserByCode1"); }
    }
}
