/*
 * Reads and writes deviation records and their export batches with parameterised inline SQL run
 * through DatabaseFactory. A Deviation row is tied to a journal entry by Record_ID and owns
 * DeviationProp rows keyed by Deviation_GUID and PropCode. GetDeviation and GetDeviationByRecordID
 * load both into tables named Deviation and DeviationProp, which are the table names SaveDeviation
 * and SaveDeviationProp write back. For exports, GetStatistics selects deviations by period and
 * scope, SaveExportedDevation creates a DeviationExport row and returns its id, and
 * SetDeviationExported stores that id on a deviation. Once that id is stored, the deviation no
 * longer matches the queries that look for DeviationExport_ID IS NULL.
 */
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA;
using System.Collections.Generic;
using System;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// Handle all the interactions between the BL and the DB related to deviation - Update, insert, retrieval
    /// </summary>
    public class DeviationController
    {
        /// <summary>
        /// Journal code that marks a deviation entry. GetDeviationCommand matches it against
        /// Journal.Kode and the restored queries match it against JrRestored.OrgKode. It is
        /// concatenated into the SQL text rather than sent as a parameter.
        /// </summary>
        private const short SafetyDeviationCode = 22701;

        /// <summary>
        /// Get the Deviation objekt
        /// </summary>
        /// <param name="deviationGuid">deviationGuid</param>
        /// <returns>Dataset that contains the Deviation objet</returns>
        internal DataSet GetDeviation(Guid deviationGuid)
        {
            // Two SELECTs go out as one batch, so a single round trip returns two result sets: the
            // deviation row and its property rows. Their order matters because the tables are
            // renamed by index below.
            StringBuilder sqlCmd = new StringBuilder();

            sqlCmd.Append("SELECT * \n");
            sqlCmd.Append("FROM   Deviation \n");
            sqlCmd.Append("WHERE  DeviationGUID = @DeviationGUID");
            //Props
            sqlCmd.Append(" \n");
            sqlCmd.Append("SELECT * \n");
            sqlCmd.Append("FROM   DeviationProp \n");
            sqlCmd.Append("WHERE  Deviation_GUID = @DeviationGUID");

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@DeviationGUID", deviationGuid)
                                               };

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30,
                                                        CommandType.Text);
            // SaveDeviation and SaveDeviationProp address tables by exactly these names. A dataset
            // loaded here can therefore be edited and passed straight to them.
            ds.Tables[0].TableName = "Deviation";
            ds.Tables[1].TableName = "DeviationProp";
            return ds;
        }

        /// <summary>
        /// Links a deviation to its journal entry. Record_ID is the join key that the statistics,
        /// export, lookup-by-record and oldest-date queries use, so a deviation without it is not
        /// found by any of them.
        /// </summary>
        public void SetRecordID(Guid deviationGuid, int recordID)
        {
            StringBuilder sqlCmd = new StringBuilder();

            sqlCmd.Append("UPDATE Deviation \n");
            sqlCmd.Append("SET    Record_ID = @RecordID \n");
            sqlCmd.Append("WHERE  DeviationGUID = @DeviationGUID ");
            
            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@DeviationGUID", deviationGuid),
                                                   new SqlParameter("@RecordID", recordID)
                                               };
            DatabaseFactory.ExecuteNonQuery(sqlCmd.ToString(), null, arguments, 30);
        }

        /// <summary>
        /// Get the Deviation objekt
        /// </summary>
        /// <param name="recordID">recordID</param>
        /// <returns>Dataset that contains the Deviation objet</returns>
        internal DataSet GetDeviationByRecordID(int recordID)
        {
            StringBuilder sqlCmd = new StringBuilder();

            sqlCmd.Append("SELECT * \n");
            sqlCmd.Append("FROM   Deviation \n");
            sqlCmd.Append("WHERE  Record_ID = @RecordID");
            //Props
            sqlCmd.Append(" \n");
            sqlCmd.Append("SELECT * \n");
            sqlCmd.Append("FROM   DeviationProp \n");
            // The GUID is found by a scalar subquery, which must return at most one row. Two
            // deviations with the same Record_ID make SQL Server raise an error, and none gives an
            // empty DeviationProp table.
            sqlCmd.Append("WHERE  Deviation_GUID = (SELECT DeviationGUID FROM Deviation WHERE Record_ID = @RecordID)");

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@RecordID", recordID)
                                               };

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30,
                                                        CommandType.Text);
            // Named the same as in GetDeviation, so this result can also go to the same save
            // methods.
            ds.Tables[0].TableName = "Deviation";
            ds.Tables[1].TableName = "DeviationProp";
            return ds;
        }

        /// <summary>
        /// Gets all the deviations for all the Healthcare providers, geneate from the journal
        /// </summary>
        /// <param name="deviationExportID">deviationExportID</param>
        /// <returns>Dataset with deviations betwen the periode from - to</returns>
        internal DataSet GetStatistics(int deviationExportID)
        {
            // Returns a whole export batch. The 1901 to 2099 range is wide enough to act as no
            // date limit, the zero ids skip the scope filters and onlyNotExported is false. That
            // leaves the DeviationExport_ID filter as the only real restriction.
            return GetStatistics(0, 0, 0, new DateTime(1901, 1, 1), new DateTime(2099, 12, 31), false, deviationExportID);
        }

        /// <summary>
        /// Builds one batch of three or four SELECTs and returns them as named tables. Scope comes
        /// from the first nonzero of entID, busID and empID, and all zeros means no scope filter.
        /// BETWEEN makes both from and to inclusive. All six parameters are always sent, even those
        /// the built text does not reference.
        /// </summary>
        public DataSet GetStatistics(int entID, int busID, int empID, DateTime from, DateTime to, bool onlyNotExported, int deviationExportID = 0)
        {
            string sqlCmd = GetDeviationCommand(entID, busID, empID, onlyNotExported, deviationExportID);
            // Appends two statements, so the restored queries fill tables 1 and 2 after the plain
            // deviations at index 0.
            sqlCmd += GetRestoredDeviationCommand(entID, busID, empID, onlyNotExported, deviationExportID);

            //Hvis vi skal have hele informationen fra en deviation export skal vi potentielt også have informationen om deviationEksport
            if (deviationExportID > 0)
            {
                sqlCmd += GetDeviationExportInfo();
            }

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@From", from),
                                                   new SqlParameter("@To", to),
                                                   new SqlParameter("@EnterpriseID", entID),
                                                   new SqlParameter("@BusinessID", busID),
                                                   new SqlParameter("@EmployeeID", empID),
                                                   new SqlParameter("@DeviationExportID", deviationExportID)
                                               };

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd, null, arguments, null, 30, CommandType.Text);
            // These names depend on the order of the appended statements: GetDeviationCommand
            // first, then the restored query for original entries, then the one for new entries,
            // and the export info last.
            ds.Tables[0].TableName = "Deviations";
            ds.Tables[1].TableName = "OriginalRestoredDeviations";
            ds.Tables[2].TableName = "RestoredDeviations";

            //Hvis vi skal have hele informationen fra en deviation export skal vi potentielt også have informationen om deviationEksport
            if (deviationExportID > 0)
            {
                // Tables[3] exists only when GetDeviationExportInfo was appended. Without it the
                // batch returns three result sets, so reading index 3 would fail.
                ds.Tables[3].TableName = "DeviationExport";
            }

            return ds;
        }

        /// <summary>
        /// Returns the period and one display name for a single export. The LEFT JOINs keep the row
        /// when scope ids are NULL. COALESCE takes the enterprise name first, then the business
        /// name, then the employee name, and yields an empty string when all three ids were stored
        /// as NULL.
        /// </summary>
        private string GetDeviationExportInfo()
        {
            var str = new StringBuilder();
            str.Append("SELECT DeviationExportID, \n");
            str.Append("       FromDate, \n");
            str.Append("       ToDate, \n");
            str.Append("       COALESCE(Ent.DisplayedName, Bus.DisplayedName, Emp.DisplayedName, '') AS DisplayedName \n");
            str.Append("FROM   DeviationExport DE \n");
            str.Append("       LEFT JOIN Enterprise Ent \n");
            str.Append("         ON DE.Enterprise_ID = Ent.ActorID \n");
            str.Append("       LEFT JOIN Business Bus \n");
            str.Append("         ON DE.Business_ID = Bus.ActorID \n");
            str.Append("       LEFT JOIN Employee Emp \n");
            str.Append("         ON DE.Employee_ID = Emp.ActorID \n");
            str.Append("WHERE  DeviationExportID = @DeviationExportID ");
            // Each statement ends with a semicolon and a newline so the next appended SELECT
            // starts cleanly as its own statement in the batch.
            str.Append(";" + Environment.NewLine);

            return str.ToString();
        }


        /// <summary>
        /// Produces two statements for journal entries that were restored with the deviation code
        /// as JrRestored.OrgKode. The first joins Journal through JrOrg_ID, so it lists original
        /// entries that still carry a deviation. The second joins through JrRestored_ID, listing
        /// new entries with their own deviation. It also pulls the original entry's deviation GUID
        /// through a LEFT JOIN, which is NULL when the original had none.
        /// </summary>
        private string GetRestoredDeviationCommand(int entID, int busID, int empID, bool onlyNotExported, int deviationExportID)
        {
            var str = new StringBuilder();
            str.Append("SELECT ID, \n");
            str.Append("       PID, \n");
            str.Append("       DeviationGUID, \n");
            str.Append("       DeviationExport_ID \n");
            str.Append("FROM   Journal \n");
            str.Append("       JOIN JrRestored \n");
            str.Append("         ON Journal.ID = JrRestored.JrOrg_ID \n");
            str.Append("       JOIN Deviation \n");
            str.Append("         ON Journal.ID = Deviation.Record_ID \n");
            // The fragments appended below carry no newline, so their leading spaces are what
            // keeps each AND from running into the previous token.
            str.Append("WHERE  JrRestored.OrgKode = " + SafetyDeviationCode);
            str.Append("       AND  Journal.Dato BETWEEN @From AND @To ");
            // Only one scope filter applies: an enterprise id wins over a business id, which wins
            // over an employee id. Enterprise and business scopes compare RID with business
            // licence ids, and the employee scope compares BID with employee licence ids.
            if (entID != 0)
            {
                str.Append("       AND  RID IN (SELECT BusinessLicenseID FROM Business WHERE Enterprise_ID = @EnterpriseID) ");
            }
            else if (busID != 0)
            {
                str.Append("       AND  RID IN (SELECT BusinessLicenseID FROM Business WHERE ActorID = @BusinessID) ");
            }
            else if (empID != 0)
            {
                str.Append("       AND  BID IN (SELECT EmployeeLicenseID FROM Employee WHERE ActorID = @EmployeeID) ");
            }
            // onlyNotExported keeps deviations with no export batch, and a nonzero
            // deviationExportID keeps only those stored with that batch.
            if (onlyNotExported)
            {
                str.Append("       AND  Deviation.DeviationExport_ID IS NULL ");
            }
            if (deviationExportID != 0)
            {
                str.Append("       AND  Deviation.DeviationExport_ID = @DeviationExportID ");
            }



            str.Append(";" + Environment.NewLine);

            // string.Format puts the code into the verbatim SQL, whose own line breaks separate
            // the clauses. Here the Journal row is the new entry reached through JrRestored_ID,
            // whereas the first query's Journal row is the original entry.
            str.Append(string.Format(
                    @"SELECT ID , 
       PID , 
	   NewDeviation. DeviationGUID AS NewDeviationId, 
       NewDeviation.DeviationExport_ID , 
       JrRestored.JrOrg_ID,
	   OriginalDeviation.DeviationGUID AS OriginalDeviationId
	   
FROM Journal JOIN JrRestored ON ID = JrRestored.JrRestored_ID
                              JOIN Deviation NewDeviation ON ID = NewDeviation.Record_ID
                              LEFT JOIN Deviation OriginalDeviation ON OriginalDeviation.Record_ID = JrRestored.JrOrg_ID
WHERE JrRestored.OrgKode = {0}
  AND Dato BETWEEN @From AND @To", SafetyDeviationCode));

            // The same single scope filter as above, applied to the RID or BID of the new entry's
            // journal row.
            if (entID != 0)
            {
                str.Append("       AND  RID IN (SELECT BusinessLicenseID FROM Business WHERE Enterprise_ID = @EnterpriseID) ");
            }
            else if (busID != 0)
            {
                str.Append("       AND  RID IN (SELECT BusinessLicenseID FROM Business WHERE ActorID = @BusinessID) ");
            }
            else if (empID != 0)
            {
                str.Append("       AND  BID IN (SELECT EmployeeLicenseID FROM Employee WHERE ActorID = @EmployeeID) ");
            }
            if (onlyNotExported)
            {
                // The export filters here test the new entry's deviation, not the original
                // entry's.
                str.Append("       AND  NewDeviation.DeviationExport_ID IS NULL ");
            }
            if (deviationExportID != 0)
            {
                str.Append("       AND  NewDeviation.DeviationExport_ID = @DeviationExportID ");
            }

            str.Append(";" + Environment.NewLine);
            return str.ToString();
        }

        /// <summary>
        /// Selects deviations whose journal entry carries the deviation code directly in
        /// Journal.Kode. It uses the same date range, single scope filter and export filters as the
        /// restored queries, and it fills table 0 of GetStatistics.
        /// </summary>
        private static string GetDeviationCommand(int entID, int busID, int empID, bool onlyNotExported, int deviationExportID)
        {
            var str = new StringBuilder();
            str.Append("SELECT ID, \n");
            str.Append("       PID, \n");
            str.Append("       DeviationGUID, \n");
            str.Append("       DeviationExport_ID \n");
            str.Append("FROM   Journal \n");
            str.Append("       JOIN Deviation \n");
            str.Append("         ON Journal.ID = Deviation.Record_ID \n");
            str.Append("WHERE  Journal.Kode = " + SafetyDeviationCode);
            str.Append("       AND  Journal.Dato BETWEEN @From AND @To ");
            if (entID != 0)
            {
                str.Append("       AND  RID IN (SELECT BusinessLicenseID FROM Business WHERE Enterprise_ID = @EnterpriseID) ");
            }
            else if (busID != 0)
            {
                str.Append("       AND  RID IN (SELECT BusinessLicenseID FROM Business WHERE ActorID = @BusinessID) ");
            }
            else if (empID != 0)
            {
                str.Append("       AND  BID IN (SELECT EmployeeLicenseID FROM Employee WHERE ActorID = @EmployeeID) ");
            }
            if (onlyNotExported)
            {
                str.Append("       AND  Deviation.DeviationExport_ID IS NULL ");
            }
            if (deviationExportID != 0)
            {
                str.Append("       AND  Deviation.DeviationExport_ID = @DeviationExportID ");
            }
            str.Append(";" + Environment.NewLine);
            return str.ToString();
        }


        /// <summary>
        /// Records one export batch. ExportDate is the server's current time from GETDATE(), and a
        /// zero scope id is stored as NULL so GetDeviationExportInfo can fall through to the next
        /// name. For example, enterpriseID 0, businesseID 5 and employeeID 0 store NULL, 5 and
        /// NULL.
        /// </summary>
        public int SaveExportedDevation(DateTime fromDate, DateTime toDate, int enterpriseID, int businesseID,
            int employeeID, int userId)
        {
            StringBuilder sqlCmd = new StringBuilder();
            List<SqlParameter> arguments = new List<SqlParameter>();

            sqlCmd.Append("INSERT INTO DEVIATIONEXPORT (ExportDate, FromDate, ToDate");
            sqlCmd.Append(", Enterprise_ID, Business_ID, Employee_ID, User_ID");
            sqlCmd.Append(") ");
            sqlCmd.Append("VALUES (GETDATE(), @FromDate, @ToDate");
            sqlCmd.Append(", @Enterprise_ID, @Business_ID, @Employee_ID, @User_ID");
            sqlCmd.Append(")");
            arguments.Add(new SqlParameter("@FromDate", fromDate));
            arguments.Add(new SqlParameter("@ToDate", toDate));
            arguments.Add(enterpriseID != 0 ? new SqlParameter("@Enterprise_ID", enterpriseID)
                                              : new SqlParameter("@Enterprise_ID", DBNull.Value));
            arguments.Add(businesseID != 0 ? new SqlParameter("@Business_ID", businesseID)
                                              : new SqlParameter("@Business_ID", DBNull.Value));
            arguments.Add(employeeID != 0 ? new SqlParameter("@Employee_ID", employeeID)
                                              : new SqlParameter("@Employee_ID", DBNull.Value));
            arguments.Add(new SqlParameter("@User_ID", userId));

            DatabaseFactory.ExecuteNonQuery(sqlCmd.ToString(), null, arguments, 30);

            // The id returned is the highest DeviationExportID, read in a second call after the
            // insert.
            return DatabaseFactory.ExecuteScalar("SELECT MAX(DeviationExportID) FROM DeviationExport", null, null);
        }

        /// <summary>
        /// Gouldn't use datacontroller, because we're not using a stored procedure
        /// </summary>
        /// <param name="ds">Deviation dataset containing all the infomation</param>
        internal void SaveDeviation(DataSet ds)
        {
            // Both commands go to DatabaseFactory.SaveDataSet for the table named Deviation. Each
            // parameter is bound to a source column, so that table needs Note and DeviationGUID
            // columns. The update changes only Note; Record_ID and DeviationExport_ID are written
            // by SetRecordID and SetDeviationExported.
            StringBuilder insertCommand = new StringBuilder();
            StringBuilder updateCommand = new StringBuilder();
            List<SqlParameter> insertParameters = new List<SqlParameter>();
            List<SqlParameter> updateParameters = new List<SqlParameter>();

            insertCommand.Append("INSERT INTO [dbo].[Deviation] \n");
            insertCommand.Append("             (DeviationGUID, \n");
            insertCommand.Append("             [Note]) \n");
            insertCommand.Append("VALUES      (@DeviationGUID, \n");
            insertCommand.Append("             @Note) \n");

            updateCommand.Append("UPDATE [dbo].[Deviation] \n");
            updateCommand.Append("SET    [Note] = @Note \n");
            updateCommand.Append("WHERE  DeviationGUID = @DeviationGUID \n");

            insertParameters.Add(new SqlParameter("@Note", SqlDbType.NVarChar, 0, "Note"));
            updateParameters.Add(new SqlParameter("@Note", SqlDbType.NVarChar, 0, "Note"));
            insertParameters.Add(new SqlParameter("@DeviationGUID", SqlDbType.UniqueIdentifier, 4, "DeviationGUID"));
            updateParameters.Add(new SqlParameter("@DeviationGUID", SqlDbType.UniqueIdentifier, 4, "DeviationGUID"));

            DatabaseFactory.SaveDataSet(ds, insertCommand.ToString(), insertParameters, updateCommand.ToString(), updateParameters, "",
                                        null, 30, CommandType.Text, "Deviation");
        }

        /// <summary>
        /// Gouldn't use datacontroller, because we're not using a stored procedure
        /// </summary>
        /// <param name="ds">Deviation dataset containing all the infomation</param>
        internal void SaveDeviationProp(DataSet ds)
        {
            // A property row is identified by Deviation_GUID together with PropCode, so the update
            // writes only PropValue and PropText. With the default current-version binding,
            // editing a row's PropCode makes the update look for a row with the new code.
            StringBuilder insertCommand = new StringBuilder();
            StringBuilder updateCommand = new StringBuilder();
            List<SqlParameter> insertParameters = new List<SqlParameter>();
            List<SqlParameter> updateParameters = new List<SqlParameter>();

            insertCommand.Append("INSERT INTO [dbo].[DeviationProp] \n");
            insertCommand.Append("             ([Deviation_GUID], \n");
            insertCommand.Append("              [PropCode], \n");
            insertCommand.Append("              [PropText], \n");
            insertCommand.Append("              [PropValue]) \n");
            insertCommand.Append("VALUES      (@Deviation_GUID, \n");
            insertCommand.Append("              @PropCode, \n");
            insertCommand.Append("              @PropText, \n");
            insertCommand.Append("              @PropValue) \n");

            updateCommand.Append("UPDATE [dbo].[DeviationProp] \n");
            updateCommand.Append("SET    [PropValue] = @PropValue, [PropText] = @PropText \n");
            updateCommand.Append("WHERE  Deviation_GUID = @Deviation_GUID \n");
            updateCommand.Append("AND    PropCode = @PropCode \n");

            insertParameters.Add(new SqlParameter("@Deviation_GUID", SqlDbType.UniqueIdentifier, 4, "Deviation_GUID"));
            updateParameters.Add(new SqlParameter("@Deviation_GUID", SqlDbType.UniqueIdentifier, 4, "Deviation_GUID"));
            insertParameters.Add(new SqlParameter("@PropCode", SqlDbType.Int, 4, "PropCode"));
            updateParameters.Add(new SqlParameter("@PropCode", SqlDbType.Int, 4, "PropCode"));
            insertParameters.Add(new SqlParameter("@PropValue", SqlDbType.Bit, 1, "PropValue"));
            updateParameters.Add(new SqlParameter("@PropValue", SqlDbType.Bit, 1, "PropValue"));
            // Size -1 sends PropText as varchar(max). PropValue is a bit column, so the DataTable
            // must hold a boolean for it.
            insertParameters.Add(new SqlParameter("@PropText", SqlDbType.VarChar, -1, "PropText"));
            updateParameters.Add(new SqlParameter("@PropText", SqlDbType.VarChar, -1, "PropText"));

            DatabaseFactory.SaveDataSet(ds, insertCommand.ToString(), insertParameters, updateCommand.ToString(), updateParameters, "",
                                        null, 30, CommandType.Text, "DeviationProp");
        }

        /// <summary>
        /// When the deviation is exported it will be marked as exported
        /// Cannot use data controller, since there is not stored procedure using the data controller naming standard
        /// </summary>
        /// <param name="deviationGuid">Deviation guid that needs to be updated</param>
        /// <param name="deviationExportID"></param>
        public void SetDeviationExported(Guid deviationGuid, int deviationExportID)
        {
            // After this the deviation drops out of onlyNotExported statistics and
            // GetOldestNotExportedDate. GetStatistics with this export id returns it. Calling it
            // again with another id overwrites the stored one.
            StringBuilder sqlCmd = new StringBuilder();

            sqlCmd.Append("UPDATE [dbo].[Deviation] \n");
            sqlCmd.Append("SET    [DeviationExport_ID] = @DeviationExport_ID \n");
            sqlCmd.Append("WHERE  DeviationGUID = @DeviationGUID \n");
           
            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@DeviationExport_ID", deviationExportID),
                                                   new SqlParameter("@DeviationGUID", deviationGuid)
                                               };

            DatabaseFactory.ExecuteNonQuery(sqlCmd.ToString(), null, arguments, 30);
        }

        /// <summary>
        /// Get the signdate, BID, RID, Dato and export id on a journal
        /// </summary>
        /// <param name="recordID">Journal ID</param>
        /// <returns>SignDato, BID, RID, Dato and DeviationExport_ID</returns>
        internal DataSet CheckAllowChanges(int recordID)
        {
            // Returns the raw, unnamed table for the caller to inspect. The inner join means a
            // journal entry without a deviation yields no rows.
            StringBuilder sqlCmd = new StringBuilder();

            sqlCmd.Append("SELECT SignDato, \n");
            sqlCmd.Append("       BID, \n");
            sqlCmd.Append("       RID, \n");
            sqlCmd.Append("       Dato, \n");
            sqlCmd.Append("       DeviationExport_ID \n");
            sqlCmd.Append("FROM   journal \n");
            sqlCmd.Append("       JOIN deviation \n");
            sqlCmd.Append("         ON journal.id = Deviation.Record_ID \n");
            sqlCmd.Append("WHERE  Journal.ID = @Record_ID ");

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@Record_ID", recordID)
                                               };

           return DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30, CommandType.Text);
        }

        /// <summary>
        /// List of all the exported Deviations
        /// </summary>
        /// <returns>DataSet of exports</returns>
        public DataSet GetAllExported(DateTime from, DateTime to)
        {
            StringBuilder sqlCmd = new StringBuilder();

            // ExportDate includes a time of day from GETDATE() and BETWEEN is inclusive, so a to
            // value at midnight leaves out exports made later that day. Results are ordered newest
            // first.
            sqlCmd.Append("select * from DeviationExport \n");
            sqlCmd.Append("where DeviationExport.ExportDate BETWEEN @From and @To ORDER BY ExportDate DESC");

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@From", from),
                                                   new SqlParameter("@To", to)
                                               };

            return DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Get the Patient objekt
        /// </summary>
        /// <param name="actorID">actorID</param>
        /// <returns>Dataset that contains the Patient objet</returns>
        internal DataSet GetPatientDataSetByActorID(int actorID)
        {
            StringBuilder sqlCmd = new StringBuilder();

            // Reads the display fields and AddressProtection of one customer by actor id. An
            // unknown id gives an empty table.
            sqlCmd.Append("SELECT DisplayedName, DisplayedPersonalNo, CustomerNo, AddressProtection \n");
            sqlCmd.Append("FROM   Customer \n");
            sqlCmd.Append("WHERE  actorID = @actorID");
            sqlCmd.Append(" \n");

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@actorID", actorID)
                                               };

            return DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30,
                                                        CommandType.Text);
        }

        /// <summary>
        /// Getting the dataset, for putting the information in to the exportfile
        /// </summary>
        /// <param name="deviationGuid">Deviation guid</param>
        /// <returns>DataSet for making the export file</returns>
        internal DataSet GetExportDataSetByDeviationGuid(Guid deviationGuid)
        {
            StringBuilder sqlCmd = new StringBuilder();

            // The inner joins to Business on RID and to Employee on BID mean no row comes back if
            // either licence id has no match. The subquery must return at most one Record_ID for
            // the GUID.
            sqlCmd.Append("SELECT J.BID, \n");
            sqlCmd.Append("       J.RID, \n");
            sqlCmd.Append("       J.Dato, \n");
            sqlCmd.Append("       B.DisplayedName AS BusinessDisplayedName, \n");
            sqlCmd.Append("       E.DisplayedName AS EmployeeDisplayedName \n");
            sqlCmd.Append("FROM   Journal J \n");
            sqlCmd.Append("       JOIN Business B \n");
            sqlCmd.Append("         ON J.RID = B.BusinessLicenseID \n");
            sqlCmd.Append("       JOIN Employee E \n");
            sqlCmd.Append("         ON J.BID = E.EmployeeLicenseID \n");
            sqlCmd.Append("WHERE  ID = (SELECT Record_ID \n");
            sqlCmd.Append("             FROM   Deviation \n");
            sqlCmd.Append("             WHERE  DeviationGUID = @DeviationGUID) ");

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@DeviationGUID", deviationGuid)
                                               };

            return DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Get the oldest not exported deviation
        /// </summary>
        /// <param name="businessID">businesslicense id</param>
        /// <returns>The oldest date</returns>
        public DateTime GetOldestNotExportedDate(int businessID)
        {
            StringBuilder sqlCmd = new StringBuilder();

            // MIN always yields exactly one row, holding NULL when no unexported deviation
            // matches.
            sqlCmd.Append("SELECT Min(Dato) \n");
            sqlCmd.Append("FROM   Journal \n");
            sqlCmd.Append("       JOIN Deviation \n");
            sqlCmd.Append("         ON Journal.ID = Deviation.Record_ID \n");
            sqlCmd.Append("WHERE  Deviation.DeviationExport_ID IS NULL \n");
            // A businessID of 0 means all businesses. Otherwise the business actor id is mapped to
            // its licence id and compared with Journal.RID. @BusinessID is sent either way.
            if (businessID != 0)
            {
                sqlCmd.Append("       AND Journal.RID = (SELECT BusinessLicenseID \n");
                sqlCmd.Append("                          FROM   Business \n");
                sqlCmd.Append("                          WHERE  ActorID = @BusinessID) ");
            }

            List<SqlParameter> arguments = new List<SqlParameter>
                                               {
                                                   new SqlParameter("@BusinessID", businessID)
                                               };

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30, CommandType.Text);
            // With no unexported deviations the result is DateTime.Now.Date, today at midnight
            // local time, rather than a stored date.
            if (ds.Tables[0].Rows[0][0] == DBNull.Value)
                return DateTime.Now.Date;

            return (DateTime)ds.Tables[0].Rows[0][0];
        }
    }
}
