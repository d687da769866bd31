/*
 * Reads and writes rows of the Journal table and its JrRestored link table through
 * DatabaseFactory, with one SQL statement per method. The insert methods fill Journal columns from
 * settlement, comment or subscription objects, or from plain arguments. The two inserts that use
 * an OUTPUT clause hand back the new row's id. The read methods return DataSets or a single
 * DataRow for callers to interpret, and the update methods change columns on a row picked by ID.
 * Only the settlement insert joins a caller's SqlTransaction; every other call passes null or uses
 * the shorter overload, so each runs on its own.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.Entities;
using OPUS.Main;

namespace OPUS.BusinessLogic.DA.ADO
{
    public class JournalAccessor
    {
        /// <summary>
        /// Adds one Journal row for an insurance settlement by copying fifteen settlement
        /// properties into the parameters named after their columns. It runs inside the caller's
        /// transaction, so the row is committed or rolled back together with whatever else the
        /// caller does in trans.
        /// </summary>
        internal void InsertInsuranceSettlementJournalRow(InsuranceSettlement settlement, SqlTransaction trans)
        {
            // The column list and the VALUES list must keep the same order and count. A column
            // added to one must also be added to the other and given a parameter below.
            string query = @"INSERT INTO Journal " + "(BID, RID, PID, Kode, Tekst, Dato, Status, Fakturert, Hon, FkHon, Fordeling, TVRID, Debitering, InsuranceSystem, User_ID)" +
                            @"VALUES" + "(@BID, @RID, @PID, @Kode, @Tekst, @Dato, @Status, @Fakturert, @Hon, @FkHon, @Fordeling, @TVRID, @Debitering, @InsuranceSystem, @User_ID)";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("BID", settlement.EmployeeLicenseID));
            parameters.Add(new SqlParameter("RID", settlement.BusinessLicenseID));
            parameters.Add(new SqlParameter("PID", settlement.PatientID));
            parameters.Add(new SqlParameter("Kode", settlement.Code));
            parameters.Add(new SqlParameter("Tekst", settlement.TreatmentForm));
            parameters.Add(new SqlParameter("Dato", settlement.SettlementDate));
            parameters.Add(new SqlParameter("Status", settlement.Status));
            parameters.Add(new SqlParameter("Fakturert", settlement.Fakturert));
            parameters.Add(new SqlParameter("Hon", settlement.Amount));
            parameters.Add(new SqlParameter("FkHon", settlement.RefundAmount));
            parameters.Add(new SqlParameter("Fordeling", settlement.Distribution));
            parameters.Add(new SqlParameter("TVRID", settlement.TVRID));
            parameters.Add(new SqlParameter("Debitering", settlement.Charge));
            parameters.Add(new SqlParameter("InsuranceSystem", settlement.InsuranceSystem));
            parameters.Add(new SqlParameter("User_ID", settlement.User_ID));
            DatabaseFactory.ExecuteNonQuery(query, trans, parameters, 30);
        }

        /// <summary>
        /// Builds the settlement listing query. A businessLicenseID or employeeID above zero
        /// narrows rows to that RID or BID, and zero leaves that filter out.
        /// </summary>
        internal DataSet GetInsuranceSettlementJournalRows(int businessLicenseID, int employeeID)
        {
	        StringBuilder sb = new StringBuilder();

	        sb.Append("SELECT Journal.ID, \n");
	        sb.Append("       Journal.BID, \n");
	        sb.Append("       Journal.RID, \n");
	        sb.Append("       Journal.PID, \n");
	        sb.Append("       Journal.Tekst, \n");
	        sb.Append("       Journal.FkHon, \n");
	        sb.Append("       Journal.FkHon2, \n");
	        sb.Append("       Journal.Dato, \n");
	        sb.Append("       Journal.Fordeling, \n");
	        sb.Append("       Journal.Debitering, \n");
	        sb.Append("       Journal.Status, \n");
	        sb.Append("       Journal.InsuranceSystem, \n");
	        sb.Append("       Patien.DisplayedName   AS PatientName, \n");
	        sb.Append("       CustomerActor.CustomerNo, \n");
	        sb.Append("       EmployeeActor.EmployeeNo, \n");
	        sb.Append("       Employee.DisplayedName AS EmployeeName \n");

	        sb.Append("FROM   Journal \n");
	        sb.Append("       INNER JOIN EmployeeActor \n");
	        sb.Append("         ON Journal.BID = EmployeeActor.EmployeeLicenseID \n");
	        sb.Append("       INNER JOIN MainActor AS Patien \n");
	        sb.Append("         ON Journal.PID = Patien.ActorID \n");
	        sb.Append("       INNER JOIN CustomerActor \n");
	        sb.Append("         ON Journal.PID = CustomerActor.ActorID \n");
	        sb.Append("       INNER JOIN MainActor AS Employee \n");
	        sb.Append("         ON EmployeeActor.ActorID = Employee.ActorID \n");

	        sb.Append("WHERE  ");

	        // Each optional filter ends in "AND" so that the fixed conditions below complete the
	        // clause. With both IDs zero, the WHERE starts directly at the Kode test.
	        if (businessLicenseID > 0)
	        {
            sb.Append("( Journal.RID = @RID ) AND \n");
	        }

	        if (employeeID > 0)
	        {
            sb.Append("( Journal.BID = @BID ) AND \n");
	        }

	        sb.Append("       ( Journal.Kode > 0 ) \n");
	        sb.Append("       AND ( NOT ( Journal.Hon IS NULL ) ) \n");
	        sb.Append("       AND ( Journal.Fordeling IN ( '1', '2', '3', '4', \n");
	        sb.Append("                                    '5', '6', '7', '8', \n");
	        sb.Append("                                    '9', '10', '11', '12', \n");
	        sb.Append("                                    '13', '14', '15', '16', \n");
	        sb.Append("                                    '17', '18', '19', '20', \n");
	        sb.Append("                                    '21', '22', '23', '24', \n");
	        sb.Append("                                    '25', '26', '27' ) ) \n");
	        sb.Append("       AND ( Journal.Debitering IN ( 'D', 'F' ) ) \n");
	        sb.Append("       AND ( NOT ( Journal.FkHon IS NULL ) ) \n");
	        sb.Append("       AND ( Journal.OrgKode IS NULL ) \n");
	        sb.Append("       AND ( NOT ( Journal.Status IN ( 'P', 'STP' ) ) ) \n");
	        sb.Append("       AND ( Journal.TVRID IS NULL ) \n");
	        // SQL binds AND tighter than OR, so a row is kept when it satisfies either the whole
	        // first group or the whole second group. The ID filters are repeated below so that the
	        // second group is narrowed the same way as the first.
	        sb.Append("        OR ");

	        if (businessLicenseID > 0)
	        {
            sb.Append("( Journal.RID = @RID ) AND \n");
	        }

	        if (employeeID > 0)
	        {
          sb.Append("( Journal.BID = @BID ) AND \n");
	        }

	        // The second group repeats the first group's tests except the Hon not-null test, so a
	        // row with a NULL Hon still qualifies here when it meets all the rest.
	        sb.Append("           ( Journal.Kode > 0 ) \n");
	        sb.Append("           AND ( Journal.Fordeling IN ( '1', '2', '3', '4', \n");
	        sb.Append("                                        '5', '6', '7', '8', \n");
	        sb.Append("                                        '9', '10', '11', '12', \n");
	        sb.Append("                                        '13', '14', '15', '16', \n");
	        sb.Append("                                        '17', '18', '19', '20', \n");
	        sb.Append("                                        '21', '22', '23', '24', \n");
	        sb.Append("                                        '25', '26', '27' ) ) \n");
	        sb.Append("           AND ( Journal.Debitering IN ( 'D', 'F' ) ) \n");
	        sb.Append("           AND ( NOT ( Journal.FkHon IS NULL ) ) \n");
	        sb.Append("           AND ( Journal.OrgKode IS NULL ) \n");
	        sb.Append("           AND ( NOT ( Journal.Status IN ( 'P', 'STP' ) ) ) \n");
	        sb.Append("           AND ( Journal.TVRID IS NULL ) \n");
	        sb.Append("           AND ( NOT ( Journal.FkHon IS NULL ) ) ");

          // ORDER BY applies to the combined result, so every matching row from either group comes
          // back oldest Dato first.
          sb.Append("           ORDER BY Journal.Dato");

	        // Each placeholder appended above needs its parameter here; for a positive ID, both
	        // the filter test and this test hold.
	        List<SqlParameter> parameters = new List<SqlParameter>();

	        if (businessLicenseID != 0)
	        {
            parameters.Add(new SqlParameter("RID", businessLicenseID));
	        }

	        if (employeeID != 0)
	        {
            parameters.Add(new SqlParameter("BID", employeeID));
	        }

	        // Runs without a transaction, so it reads whatever is committed at the time of the
	        // call.
	        return DatabaseFactory.ExecuteDataSet(sb.ToString(), null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Finds Journal rows among the given IDs that have a positive AID and Fordeling 'N'. The
        /// IDs are joined into a comma-separated list and placed in an IN clause; for example, [4,
        /// 9, 12] gives "4, 9, 12".
        /// </summary>
        internal DataSet GetDisregardSubscriptionRows(List<int> recordID)
        {
	        string ris = "";
	        for (int i = 0; i <= recordID.Count - 1; i++) {
		        // The first ID is written without a leading comma, and every later one is prefixed
		        // with ", ".
		        if ((ris.Length == 0)) {
			        ris = recordID[i].ToString();
		        } else {
			        ris = ris + ", " + recordID[i].ToString();
		        }
	        }
	        try {
		        return DatabaseFactory.ExecuteDataSet("SELECT ID, AID, Fordeling FROM Journal WHERE (AID > 0) AND Fordeling = 'N' AND ID IN (" + ris + ")", null, null, null, 30, CommandType.Text);
	        } catch (Exception err) {
		        throw err;
	        }
        }

        /// <summary>
        /// Fetches the listed columns of one Journal row by ID. It returns the first row of the
        /// result, or null when no row has that ID.
        /// </summary>
        internal DataRow GtalsaNixRow(int journalId)
        {
            try
	        {
                List<SqlParameter> parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("ID", journalId));

                DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT ID, Kode, CodeX, CodeY, Tekst, Dato, BehDato, User_ID, BID, RID, PID, Status, InternalCode, Tann, Surface, ICD10, MaterialText, FaktId FROM Journal WHERE ID = @ID ", null, parameters, null, 30, CommandType.Text);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    return ds.Tables[0].Rows[0];
                }
                else
                {
                    return null;
                }
            }
            catch (Exception)
	        {
		        throw;
            }
        }

        /// <summary>
        /// Returns true when journalId appears in JrRestored as either JrOrg_ID or JrRestored_ID,
        /// so both sides of a pair count.
        /// </summary>
        internal Boolean IsRollbackRow(int journalId)
        {
	        try {
                List<SqlParameter> parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("ID", journalId));

                return DatabaseFactory.ExecuteDataSet("SELECT 1 FROM JrRestored WHERE JrOrg_ID = @ID OR JrRestored_ID = @ID", null, parameters, null, 30, CommandType.Text).Tables[0].Rows.Count > 0;
            } catch (Exception) {
		        throw;
	        }
        }

        /// <summary>
        /// Inserts a text comment row outside any transaction. Dato comes from
        /// jtc.OriginalDatePlusOneSec, and SubID comes from jtc.ReferenceID, which is the column
        /// that GtalsaNixTextCommentByID and GetRolledBackJournalTextCommentByID search on.
        /// </summary>
        internal void InsertJournalTextComment(JournalTextComment jtc, int rid, int bid, int user_Id)
        {
	        try {
                string query = @"INSERT INTO Journal " + "(BID, RID, PID, Kode, Tekst, Dato, Status, User_ID, SubID)" + @"VALUES" + "(@BID, @RID, @PID, @Kode, @Tekst, @Dato, @Status, @User_ID, @SubID)";

                List<SqlParameter> parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("BID", bid));
                parameters.Add(new SqlParameter("RID", rid));
                parameters.Add(new SqlParameter("PID", jtc.Pid));
                parameters.Add(new SqlParameter("Kode", jtc.Code));
                parameters.Add(new SqlParameter("Tekst", jtc.FormattedTextComment));
                parameters.Add(new SqlParameter("Dato", jtc.OriginalDatePlusOneSec));
                parameters.Add(new SqlParameter("Status", jtc.Status));
                parameters.Add(new SqlParameter("User_ID", user_Id));
                parameters.Add(new SqlParameter("SubID", jtc.ReferenceID));
                DatabaseFactory.ExecuteNonQuery(query, null, parameters, 30);
            } catch (Exception) {
		        throw;
	        }
        }

        /// <summary>
        /// Inserts a text row with Kode 21000, Status "U", Fakturert true and the current local
        /// time. It returns the new row's id, which the OUTPUT INSERTED.id clause yields as the
        /// scalar result.
        /// </summary>
        internal Int32 InsertJournalTextRow(string text, int rid, int bid, int pid, int userId)
        {
            string query = @"INSERT INTO Journal "
                           + "(BID, RID, PID, Kode, Tekst, Dato, Status, User_ID, Fakturert)"
                           + "OUTPUT INSERTED.id AS 'NewRowId'"
                           + @"VALUES"
                           + "(@BID, @RID, @PID, @Kode, @Tekst, @Dato, @Status, @User_ID, @Fakturert)";

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("BID", bid),
                new SqlParameter("RID", rid),
                new SqlParameter("PID", pid),
                new SqlParameter("Kode", 21000),
                new SqlParameter("Tekst", text),
                new SqlParameter("Dato", DateTime.Now),
                new SqlParameter("Status", "U"),
                new SqlParameter("User_ID", userId),
                new SqlParameter("Fakturert", true)
            };

            return DatabaseFactory.ExecuteScalar(query, null, parameters);
        }

        /// <summary>
        /// Returns the IDs of rows linked to Id through SubID whose Kode is 21003.
        /// </summary>
        internal DataSet GtalsaNixTextCommentByID(int Id)
        {
	        try {
		        return DatabaseFactory.ExecuteDataSet("SELECT ID FROM Journal WHERE SubID = " + Id.ToString() + " AND Kode = 21003", null, null, null, 30, CommandType.Text);
	        } catch (Exception) {
		        throw;
	        }
        }

        /// <summary>
        /// Does the same SubID lookup as GtalsaNixTextCommentByID but tests OrgKode instead of
        /// Kode, so it finds linked rows whose 21003 is held in OrgKode.
        /// </summary>
        internal DataSet GetRolledBackJournalTextCommentByID(int Id)
        {
	        try {
		        return DatabaseFactory.ExecuteDataSet("SELECT ID FROM Journal WHERE SubID = " + Id.ToString() + " AND OrgKode = 21003", null, null, null, 30, CommandType.Text);
	        } catch (Exception) {
		        throw;
	        }
        }

        /// <summary>
        /// For every JrRestored pair in which Id is either the original or the restored ID, returns
        /// all JrRestored columns plus the date, billing and status fields of the restored Journal
        /// row. The IN(JrOrg_ID, JrRestored_ID) form checks both columns in one test.
        /// </summary>
        internal DataSet GtalsaNixTextRestoredByID(int Id)
        {
	        try
	        {
		        return DatabaseFactory.ExecuteDataSet("SELECT JR.*, J.Dato, J.FaktID, J.BetID, J.Fakturert, J.Status FROM JrRestored AS JR INNER JOIN Journal AS J ON J.ID = JR.JrRestored_ID WHERE " + Id.ToString() + " IN(JrOrg_ID, JrRestored_ID)", null, null, null, 30, CommandType.Text);
            } catch (Exception)
	        {
		        throw;
	        }
        }

        /// <summary>
        /// On row lngOrgID, sets Kode to lngKode, clears OrgKode and writes strOrgText into Tekst.
        /// A null text is stored as an empty string rather than NULL.
        /// </summary>
        internal void UpdateJournalRestoredRow(int lngKode, string strOrgText, int lngOrgID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("Tekst", strOrgText ?? String.Empty)
            };

            DatabaseFactory.ExecuteNonQuery("UPDATE Journal SET OrgKode = NULL, Kode = " + lngKode.ToString() + ", Tekst = @Tekst WHERE ID = " + lngOrgID.ToString(), null, parameters, 30);
        }

        /// <summary>
        /// Marks the row hidden by setting Skjult to 1; the row stays in the table.
        /// </summary>
        public void SetHiddenOnDentalRecord(int recordID)
        {
            DatabaseFactory.ExecuteNonQuery("UPDATE Journal SET Skjult = 1 WHERE ID = " + recordID.ToString());
        }

        /// <summary>
        /// Reads the Status of row recordId. A missing row makes Rows[0] throw, and a NULL Status
        /// comes back as null through the as cast.
        /// </summary>
        internal String GetStatusFromJournalRow(int recordId)
        {
            try
            {
                return DatabaseFactory.ExecuteDataSet("SELECT Status FROM Journal WHERE ID = " + recordId.ToString(), null, null, null, 30, CommandType.Text).Tables[0].Rows[0]["Status"] as String;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Writes value into the column named by fieldname on the row whose ID is id. The column
        /// name is spliced into the SQL text, so it must be an exact Journal column name, while
        /// value and id go in as parameters.
        /// </summary>
        internal void UpdateJournalField(String fieldname, String value, String id)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("Value", value),
                new SqlParameter("ID", id)
            };

            DatabaseFactory.ExecuteNonQuery("UPDATE Journal SET " + fieldname + " = @Value WHERE ID = @ID", null, parameters, 30);
        }

        /// <summary>
        /// Inserts a subscription row with Kode 22900 (sent as a short), AID set to subscriptionId,
        /// TVR99 false, InsuranceSystem 200807, Status "U" and the current time. It returns the new
        /// row's id from the OUTPUT clause.
        /// </summary>
        internal int InsertJournalSubscriptionRow(int rid, int bid, int pid, int userId, String journalText, int subscriptionId)
        {
            string query = @"INSERT INTO Journal "
                         + " (BID, PID, RID, User_ID, Tekst, Kode, AID, Dato, Status, TVR99, InsuranceSystem) "
                         + " OUTPUT INSERTED.id AS 'NewRowId' "
                         + " VALUES "
                         + " (@BID, @PID, @RID, @User_ID, @Tekst, @Kode, @AID, @Dato, @Status, @TVR99, @InsuranceSystem) ";

            List<SqlParameter> parameters = new List<SqlParameter>()
            {
                new SqlParameter("BID", bid),
                new SqlParameter("PID", pid),
                new SqlParameter("RID", rid),
                new SqlParameter("User_ID", userId),
                new SqlParameter("Tekst", journalText),
                new SqlParameter("Kode", (short)22900),
                new SqlParameter("AID", subscriptionId),
                new SqlParameter("Dato", DateTime.Now),
                new SqlParameter("Status", "U"),
                new SqlParameter("TVR99", false),
                new SqlParameter("InsuranceSystem", 200807)
            };

            return DatabaseFactory.ExecuteScalar(query, null, parameters);
        }
    }
}
