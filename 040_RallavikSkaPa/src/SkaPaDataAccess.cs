/*
 * Reads export data from a SQL Server database and writes export bookkeeping back to it, using the
 * connection string and start date taken from one SkaPaConfiguration. Most reads build a SQL
 * string and pass it to SqlExecutor.FetchTableData, which returns a DataTable. The journal queries
 * keep only rows with Journal.ID above a caller-supplied journal ID and Dato after the start date.
 * RegSetting 385 holds a journal ID string that SaveJournalIdRegSetting writes and
 * GetLastSavedJournalIdFromRegSetting reads back. The two write methods open their own connection
 * on each call and let exceptions reach the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Rallavik.SkaPa;
using System.Text;

namespace Rallavik.SkaPa
{
    public class SkaPaDataAccess
    {
        /// <summary>
        /// Connection string used to open a new connection on every call.
        /// </summary>
        private string _sqlConnection;
        
        // _startDate checks that no journalentries older than StartDate are exported in the file transfer
        private string _startDate;

        // Get/set allows us to increase the timeout for certain SkaPAsqls that are slow to complete:
        public int SqlCommandTimeoutSeconds { get; set; }

        /// <summary>
        /// Throws ArgumentNullException for a null configuration; both strings are copied here, so
        /// reassigning them on the configuration object later does not reach this instance.
        /// </summary>
        public SkaPaDataAccess(SkaPaConfiguration configuration)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException("configuration");
            }

            _sqlConnection = configuration.ConnectionString;
            // The start date is placed between single quotes in the query text, so the configured
            // value must be text SQL Server can compare with Dato.
            _startDate = configuration.StartDate;
        }

        /// <summary>
        /// Stores journalId as the value of setting 385 through the SaveRegSetting procedure, with
        /// owner 0 and setting type 1; GetLastSavedJournalIdFromRegSetting reads the same setting
        /// ID back.
        /// </summary>
        public void SaveJournalIdRegSetting(string journalId)
        {
            using (var conn = new SqlConnection(_sqlConnection))
            {
                using (var cmd = new SqlCommand("SaveRegSetting", conn))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.AddWithValue("@OwnerID", 0);
                    cmd.Parameters.AddWithValue("@SettingID", 385);
                    cmd.Parameters.AddWithValue("@SettingType", 1);
                    cmd.Parameters.AddWithValue("@SettingValue", journalId);

                    // A failure in Open or ExecuteNonQuery is rethrown unchanged, and the finally
                    // block closes the connection on both paths.
                    try
                    {
                        conn.Open();
                        cmd.ExecuteNonQuery();
                    }
                    catch (Exception)
                    {
                        throw;
                    }
                    finally
                    {
                        cmd.Dispose();
                        conn.Close();
                    }
                }
            }
        }

        /// <summary>
        /// Returns the highest Journal ID, or a table with no rows when Journal is empty; this call
        /// uses the overload without SqlCommandTimeoutSeconds.
        /// </summary>
        public DataTable GetLastJournalId()
        {
            var sql = "";
            sql = sql + "SELECT TOP 1 ID \n";
            sql = sql + "FROM   Journal \n";
            sql = sql + "ORDER  BY ID DESC";

            return SqlExecutor.FetchTableData(sql, _sqlConnection);
        }

        /// <summary>
        /// Returns no rows when setting 385 is absent; it filters on Setting_ID alone, not on owner
        /// or setting type, and uses no command timeout.
        /// </summary>
        public DataTable GetLastSavedJournalIdFromRegSetting()
        {
            var sql = "";
            sql = sql + "SELECT SettingValue \n";
            sql = sql + "FROM   RegSetting \n";
            sql = sql + "WHERE  Setting_ID = 385 ";

            return SqlExecutor.FetchTableData(sql, _sqlConnection);
        }

        /// <summary>
        /// Lists employees with the businesses where they have journal entries: the subquery
        /// collects the RID of the employee's journal rows that are after the start date and above
        /// journalId, and each business whose license ID is among them is joined in. Employees with
        /// no such entries drop out, and DISTINCT collapses repeated rows.
        /// </summary>
        public DataTable GetAnnstallda2Data(int journalId)
        {
            var sql = "";
            sql += "SELECT DISTINCT E.DisplayedPersonalNo AS EmployeeSSN, \n";
            sql += "       E.EmployeeLicenseID, \n";
            sql += "       E.Active, \n";
            sql += "       E.EmployeeType, \n";
            sql += "       B.ClinicNo, \n";
            sql += "       B.OrgNo, \n";
            sql += "       B.CostCenter, \n";
            sql += "       B.DisplayedName, \n";
            sql += "       EP.Initials \n";
            sql += "FROM   Employee E \n";
            sql += "       JOIN Business B \n";
            sql += "         ON B.BusinessLicenseID IN (SELECT DISTINCT RID FROM Journal WHERE BID = E.EmployeeLicenseID AND Dato > '" + _startDate + "' AND Journal.ID > " + journalId + ") \n";
            sql += "       JOIN Enterprise EP \n";
            sql += "         ON B.Enterprise_ID = EP.ActorID \n";
            sql += "ORDER BY EmployeeLicenseID";

            return SqlExecutor.FetchTableData(sql, _sqlConnection, null, SqlCommandTimeoutSeconds);
        }

        /// <summary>
        /// All businesses with their enterprise, with no filter; the LEFT JOIN keeps a business
        /// whose enterprise postal code has no Postadresseregister row, and that business gets null
        /// MunicipalityID and CountyID.
        /// </summary>
        public DataTable GetKlinikenheter2Data()
        {
            var sql = "";
            sql = sql + "SELECT B.OrgNo, \n";
            sql = sql + "       B.ClinicNo, \n";
            sql = sql + "       B.DisplayedName, \n";
            sql = sql + "       B.Active, \n";
            sql = sql + "       B.BusinessLicenseID, \n";
            sql = sql + "       EP.Initials, \n";
            sql = sql + "       P.Kommunekode as MunicipalityID, \n";
            sql = sql + "       P.Fylke as CountyID \n";
            sql = sql + "FROM   Business B \n";
            sql = sql + "       JOIN Enterprise EP \n";
            sql = sql + "         ON B.Enterprise_ID = EP.ActorID \n";
            sql = sql + "       LEFT JOIN Postadresseregister P \n";
            sql = sql + "         ON P.Postnr = EP.PostalCode";

            return SqlExecutor.FetchTableData(sql, _sqlConnection, null, SqlCommandTimeoutSeconds);
        }

        /// <summary>
        /// All businesses that have a matching Enterprise row, active or not; the inner join drops
        /// the rest. The FROM line ends in a space rather than a newline, which still separates it
        /// from the JOIN.
        /// </summary>
        public DataTable GetKlinikplatser1Data()
        {
            var sql = "";
            sql = sql + "SELECT B.OrgNo, \n";
            sql = sql + "       B.ClinicNo, \n";
            sql = sql + "       B.CostCenter, \n";
            sql = sql + "       B.DisplayedName, \n";
            sql = sql + "       B.Active, \n";
            sql = sql + "       EP.Initials, \n";
            sql = sql + "       B.City, \n";
            sql = sql + "       B.PostalCode \n";
            sql = sql + "FROM   Business B ";
            sql = sql + "       JOIN Enterprise EP \n";
            sql = sql + "         ON B.Enterprise_ID = EP.ActorID ";

            return SqlExecutor.FetchTableData(sql, _sqlConnection, null, SqlCommandTimeoutSeconds);
        }
        
        /// <summary>
        /// Journal contacts to export. Kode must be above 9999 and below 13000, or at least 24000
        /// and below 30000, and Status must be U or D. The patient's PersonalNo must pass
        /// ISNUMERIC, the seventh character of DisplayedPersonalNo must be at most 3, and patients
        /// with NotSendToSkaPa set are skipped. Every join is an inner join, so a journal row that
        /// lacks its patient, employee, business, main actor or user is left out.
        /// </summary>
        public DataTable GetPatientkontakter3Data(int journalId)
        {
            var sql = "";
            // TOP 50000 with ORDER BY ID caps each call at 50000 rows, taken from the lowest
            // qualifying IDs upward.
            sql = sql + "SELECT DISTINCT TOP 50000 j.ID             AS JournalId, \n";
            sql = sql + "                p.ActorID             AS PatientActorID, \n";
            sql = sql + "                p.BirthDate           AS PatientBirthDate, \n";
            sql = sql + "                p.DisplayedPersonalNo AS PatientSSN, \n";
            sql = sql + "                e.DisplayedPersonalNo AS EmployeeSSN, \n";
            sql = sql + "                ma.Initials, \n";
            sql = sql + "                j.Dato, \n";
            sql = sql + "                p.Sex, \n";
            sql = sql + "                p.City, \n";
            sql = sql + "                p.PostalCode, \n";
            sql = sql + "                b.OrgNo, \n";
            sql = sql + "                b.ClinicNo, \n";
            sql = sql + "                u.Username, \n";
            sql = sql + "                e.EmployeeType, \n";
            sql = sql + "                j.BID                 AS EmployeeLicenseID, \n";
            sql = sql + "                j.Kode, \n";
            sql = sql + "                j.Status \n";
            sql = sql + "FROM   Journal j \n";
            sql = sql + "       JOIN Patient p \n";
            sql = sql + "         ON p.ActorID = j.PID \n";
            sql = sql + "       JOIN Employee e \n";
            sql = sql + "         ON e.EmployeeLicenseID = j.BID \n";
            sql = sql + "       JOIN Business b \n";
            sql = sql + "         ON b.BusinessLicenseID = j.RID \n";
            sql = sql + "       JOIN MainActor ma \n";
            sql = sql + "         ON b.Enterprise_ID = ma.ActorID \n";
            sql = sql + "       JOIN [User] u \n";
            sql = sql + "         ON j.User_ID = u.UserID \n";
            sql = sql + "WHERE  ( ( j.Kode > 9999 \n";
            sql = sql + "           AND j.Kode < 13000 ) \n";
            sql = sql + "          OR ( j.Kode >= 24000 \n";
            sql = sql + "               AND j.Kode < 30000 ) ) \n";
            sql = sql + "       AND ( j.Status = 'U' \n";
            sql = sql + "              OR j.Status = 'D' ) \n";
            sql = sql + "       AND Isnumeric(p.PersonalNo) <> 0 \n";
            sql = sql + "       AND SUBSTRING(p.DisplayedPersonalNo, 7, 1) <= 3 \n";
            sql = sql + "       AND j.ID > " + journalId + " \n";
            sql = sql + "       AND p.NotSendToSkaPa = 0 \n";
            sql = sql + "       AND j.Dato > '" + _startDate + "' \n";
            sql = sql + "ORDER  BY ID ";

            return SqlExecutor.FetchTableData(sql, _sqlConnection, null, SqlCommandTimeoutSeconds);
        }

        /// <summary>
        /// Uses the same joins and filters as GetPatientkontakter3Data, and also requires both
        /// TakstID and DiagnosisCode to be non-null. It adds tooth, jaw, surface, CodeX and
        /// Fordeling, and returns TakstID and DiagnosisCode under the column names TVA08 and TVD08.
        /// </summary>
        public DataTable GetPatientkoder3Data(int journalId)
        {
            var sql = "";
            sql = sql + "SELECT DISTINCT TOP 50000 j.ID             AS JournalId, \n";
            sql = sql + "       p.ActorID             AS PatientActorID, \n";
            sql = sql + "       p.BirthDate           AS PatientBirthDate, \n";
            sql = sql + "       p.DisplayedPersonalNo AS PatientSSN, \n";
            sql = sql + "       e.DisplayedPersonalNo AS EmployeeSSN, \n";
            sql = sql + "       ma.Initials, \n";
            sql = sql + "       j.Dato, \n";
            sql = sql + "       j.Tann, \n";
            sql = sql + "       j.Jaw, \n";
            sql = sql + "       j.Surface, \n";
            sql = sql + "       p.Sex, \n";
            sql = sql + "       p.City, \n";
            sql = sql + "       p.PostalCode, \n";
            sql = sql + "       b.OrgNo, \n";
            sql = sql + "       b.ClinicNo, \n";
            sql = sql + "       u.Username, \n";
            sql = sql + "       e.EmployeeType, \n";
            sql = sql + "       j.BID                 AS EmployeeLicenseID, \n";
            sql = sql + "       j.Kode, \n";
            sql = sql + "       j.CodeX, \n";
            sql = sql + "       j.Status, \n";
            sql = sql + "       j.TakstID             AS TVA08, \n";
            sql = sql + "       j.DiagnosisCode       AS TVD08, \n";
            sql = sql + "       j.Fordeling \n";
            sql = sql + "FROM   Journal j \n";
            sql = sql + "       JOIN Patient p \n";
            sql = sql + "         ON p.ActorID = j.PID \n";
            sql = sql + "       JOIN Employee e \n";
            sql = sql + "         ON e.EmployeeLicenseID = j.BID \n";
            sql = sql + "       JOIN Business b \n";
            sql = sql + "         ON b.BusinessLicenseID = j.RID \n";
            sql = sql + "       JOIN MainActor ma \n";
            sql = sql + "         ON b.Enterprise_ID = ma.ActorID \n";
            sql = sql + "       JOIN [User] u \n";
            sql = sql + "         ON j.User_ID = u.UserID \n";
            sql = sql + "WHERE  ( ( j.Kode > 9999 \n";
            sql = sql + "           AND j.Kode < 13000 ) \n";
            sql = sql + "          OR ( j.Kode >= 24000 \n";
            sql = sql + "               AND j.Kode < 30000 ) ) \n";
            sql = sql + "       AND ( j.Status = 'U' \n";
            sql = sql + "              OR j.Status = 'D' ) \n";
            sql = sql + "       AND ( j.TakstID IS NOT NULL \n";
            sql = sql + "             AND j.DiagnosisCode IS NOT NULL ) \n";
            sql = sql + "       AND Isnumeric(p.PersonalNo) <> 0 \n";
            sql = sql + "       AND SUBSTRING(p.DisplayedPersonalNo, 7, 1) <= 3 \n";
            sql = sql + "       AND j.ID > " + journalId + " \n";
            sql = sql + "       AND p.NotSendToSkaPa = 0 \n";
            sql = sql + "       AND j.Dato > '" + _startDate + "' \n";
            sql = sql + "ORDER  BY ID ";

            return SqlExecutor.FetchTableData(sql, _sqlConnection, null, SqlCommandTimeoutSeconds);
        }
        
        /// <summary>
        /// Keeps the same joins, patient filters, ID bound and start date as the other patient
        /// queries but uses a different code set: Kode above 9999 and below 13000, above 20000 and
        /// below 22000, or one of ten listed codes. It has no Status filter, so entries in any
        /// status qualify, and it adds RefTBID.
        /// </summary>
        public DataTable GetPatientobservationer1Data(int journalId)
        {
            var sql = "";

            sql = sql + "SELECT DISTINCT TOP 50000 j.ID             AS JournalId, \n";
            sql = sql + "       p.ActorID             AS PatientActorID, \n";
            sql = sql + "       p.BirthDate           AS PatientBirthDate, \n";
            sql = sql + "       p.DisplayedPersonalNo AS PatientSSN, \n";
            sql = sql + "       e.DisplayedPersonalNo AS EmployeeSSN, \n";
            sql = sql + "       ma.Initials, \n";
            sql = sql + "       j.Dato, \n";
            sql = sql + "       j.Tann, \n";
            sql = sql + "       j.Jaw, \n";
            sql = sql + "       j.Surface, \n";
            sql = sql + "       p.Sex, \n";
            sql = sql + "       p.City, \n";
            sql = sql + "       p.PostalCode, \n";
            sql = sql + "       b.OrgNo, \n";
            sql = sql + "       b.ClinicNo, \n";
            sql = sql + "       u.Username, \n";
            sql = sql + "       e.EmployeeType, \n";
            sql = sql + "       j.BID                 AS EmployeeLicenseID, \n";
            sql = sql + "       j.Kode, \n";
            sql = sql + "       j.CodeX, \n";
            sql = sql + "       j.Status, \n";
            sql = sql + "       j.RefTBID \n";
            sql = sql + "FROM   Journal j \n";
            sql = sql + "       JOIN Patient p \n";
            sql = sql + "         ON p.ActorID = j.PID \n";
            sql = sql + "       JOIN Employee e \n";
            sql = sql + "         ON e.EmployeeLicenseID = j.BID \n";
            sql = sql + "       JOIN Business b \n";
            sql = sql + "         ON b.BusinessLicenseID = j.RID \n";
            sql = sql + "       JOIN MainActor ma \n";
            sql = sql + "         ON b.Enterprise_ID = ma.ActorID \n";
            sql = sql + "       JOIN [User] u \n";
            sql = sql + "         ON j.User_ID = u.UserID \n";
            sql = sql + "WHERE  ( ( j.Kode > 9999 AND j.Kode < 13000 ) \n";
            sql = sql + "          OR ( j.Kode > 20000 AND j.Kode < 22000 ) \n";
            sql = sql + "          OR ( j.Kode IN (27000, 28000, 29600, 26000, 29700, 25100, 29800, 26100, 26200, 29850) ) )\n";
            sql = sql + "       AND ( j.Kode IS NOT NULL ) \n";
            sql = sql + "       AND Isnumeric(p.PersonalNo) <> 0 \n";
            sql = sql + "       AND SUBSTRING(p.DisplayedPersonalNo, 7, 1) <= 3 \n";
            sql = sql + "       AND j.ID > " + journalId + " \n";
            sql = sql + "       AND p.NotSendToSkaPa = 0 \n";
            sql = sql + "       AND j.Dato > '" + _startDate + "' \n";
            sql = sql + "ORDER  BY ID ";

            return SqlExecutor.FetchTableData(sql, _sqlConnection, null, SqlCommandTimeoutSeconds);
        }

        /// <summary>
        /// Returns one examination row by ID, only while its Status is 0; otherwise the table is
        /// empty. The measurement columns come back as stored.
        /// </summary>
        public DataTable GetPeriodontalData(int periodontalExID)
        {
            var sql = "";
            sql = sql + "SELECT PeriodontalExID, \n";
            sql = sql + "       Customer_ID, \n";
            sql = sql + "       Employee_ID, \n";
            sql = sql + "       PType, \n";
            sql = sql + "       PDate, \n";
            sql = sql + "       Plaque, \n";
            sql = sql + "       MOB, \n";
            sql = sql + "       Bleeding, \n";
            sql = sql + "       Ret, \n";
            sql = sql + "       INV, \n";
            sql = sql + "       Suppuration, \n";
            sql = sql + "       Pocket \n";
            sql = sql + "FROM   PeriodontalEx \n";
            sql = sql + "WHERE  PeriodontalExID = " + periodontalExID + " \n";
            sql = sql + "       AND Status = 0 ";

            return SqlExecutor.FetchTableData(sql, _sqlConnection, null, SqlCommandTimeoutSeconds);
        }

        /// <summary>
        /// Writes one Audit row per call with event 9500, the server's current time and a fixed
        /// comment; the patient ID is the only parameter and every other column is 0.
        /// </summary>
        public void AddInfoOnPatientSent(int PatientId)
        {
            string sql = "";
            sql += "INSERT INTO [dbo].[Audit] \n";
            sql += "            ([TimeStamp], \n";
            sql += "             [ClientID], \n";
            sql += "             [SessionID], \n";
            sql += "             [LoginID], \n";
            sql += "             [TypeID], \n";
            sql += "             [EventID], \n";
            sql += "             [SeverityID], \n";
            sql += "             [Comment], \n";
            sql += "             [WorkerID], \n";
            sql += "             [CompanyID], \n";
            sql += "             [PatientID], \n";
            sql += "             [TableID], \n";
            sql += "             [RecordID], \n";
            sql += "             [CodeID]) \n";
            sql += "VALUES      (Getdate(), \n";
            sql += "0, \n";
            sql += "0, \n";
            sql += "0, \n";
            sql += "0, \n";
            sql += "9500, \n";
            sql += "0, \n";
            sql += "'Patientdata har exporterats till SkaPa', \n";
            sql += "0, \n";
            sql += "0, \n";
            sql += "@PatientId, \n";
            sql += "0, \n";
            sql += "0, \n";
            sql += "0) ";

            using (SqlConnection cnn = new SqlConnection(_sqlConnection))
            {
                using (SqlCommand cmd = new SqlCommand(sql))
                {
                    cmd.Connection = cnn;
                    cmd.Parameters.Add("@PatientId", SqlDbType.Int).Value = PatientId;

                    try
                    {
                        cnn.Open();
                        cmd.ExecuteNonQuery();
                    }
                    catch (Exception)
                    {
                        throw;
                    }
                    finally
                    {
                        cmd.Dispose();
                        cnn.Close();
                    }
                }
            }
        }
        
        #region HelpMethods
        /// <summary>
        /// Looks up the setting with group 1000 and code 5 and reads it through GetRegSetting
        /// (owner 0, type 1) in one batch. The final SELECT has no FROM, so it yields one row
        /// holding the output value.
        /// </summary>
        public EconomyType GetDBEconomyType()
        {
            StringBuilder sql = new StringBuilder();

            sql.AppendLine("DECLARE @setting_id int ");
            sql.AppendLine("DECLARE @SettingValue varchar(500) ");
            sql.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 5 ;");
            sql.AppendLine("EXEC GetRegSetting ");
            sql.AppendLine("@OwnerID = 0, ");
            sql.AppendLine("@SettingID = @setting_id, ");
            sql.AppendLine("@SettingType = 1, ");
            sql.AppendLine("@SettingValue = @SettingValue OUTPUT;");
            sql.AppendLine("SELECT TOP 1 @SettingValue AS SettingValue;");

            DataTable dt = SqlExecutor.FetchTableData(sql.ToString(), _sqlConnection, null, SqlCommandTimeoutSeconds);
            // A null table and a NULL value both count as no setting and give EconomyType.None.
            if (dt == null)
            {
                return EconomyType.None;
            }
            if (dt.DefaultView[0][0].GetType() == typeof(DBNull))
            {
                return EconomyType.None;
            }
            // int.Parse throws FormatException for non-numeric text, while a number with no
            // matching EconomyType member is still cast without error, because C# enum casts do
            // not check membership.
            return (EconomyType)int.Parse(dt.DefaultView[0][0].ToString());
        }
        #endregion HelpMethods
    }
}
