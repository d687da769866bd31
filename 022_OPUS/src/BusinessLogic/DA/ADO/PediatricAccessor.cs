/*
 * Reads and writes pediatric responsibility records in SQL Server: the patient's responsibility
 * rows, their listed start and end dates, a yearly statistics table, and a per-patient
 * mandatory-age flag. Each method builds one SQL text, binds its values as SqlParameters, and runs
 * it once through DatabaseFactory, apart from DeletePediatricInfo, which runs a second statement
 * after a successful delete. The only values placed into the SQL text itself are the integer age
 * limit and the year used to name the statistics table. Statistics for a year are read from a
 * table named after that year, which GetPedStatisticsForYear can have created first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// Holds no state: every method opens its own command, so calls can come in any order. Write
    /// methods report success as whether at least one row was affected.
    /// </summary>
    class PediatricAccessor
    {
        /// <summary>
        /// Returns at most one row: the current responsibility for the patient, or the patient's
        /// data with nulls in the responsibility columns if no active responsibility exists. Unlike
        /// GetPediatricInfo, it keeps only Active = 1 rows and reads MandatoryAge through an inner
        /// join on SePatientActor, so a patient without a SePatientActor row gives an empty result.
        /// </summary>
        internal DataSet GetPediatricInfoTop(int actorId, int maximumChildAge)
        {
            StringBuilder sql = new StringBuilder();
            sql.AppendLine("SELECT TOP 1 MainActor.ActorID,");
            sql.AppendLine("Birthdate, MandatoryAge, ");
            // A null ExaminationDate makes the comparison unknown, so such rows get 0.
            sql.AppendLine("'ExaminedThisYear' = CASE");
            sql.AppendLine("WHEN ( Datepart(year, Getdate()) = ( Datepart(year, ExaminationDate) ) ) THEN 1"); 
            sql.AppendLine("ELSE 0");
            sql.AppendLine("END,");
            sql.AppendLine("SePediatricResponsibility.Active,");
            // A stored catchment value wins. Otherwise the postal code decides: listed in
            // AnnouncementArea gives 1, an empty code gives NULL, and any other code gives 0. With
            // no Address row the PostalCode is NULL, so both tests are unknown and the ELSE gives
            // 0, not NULL.
            sql.AppendLine("ISNULL(SePediatricResponsibility.IsInCatchmentArea, ");
            sql.AppendLine("(CASE WHEN (Address.PostalCode IN (SELECT Area FROM AnnouncementArea)) THEN 1 ");
            sql.AppendLine("WHEN  Address.PostalCode = '' THEN NULL");
            sql.AppendLine("ELSE 0 END)) AS IsInCatchmentArea,");
            sql.AppendLine("SePediatricResponsibility.RegDate,");
            sql.AppendLine("SePediatricResponsibility.ListedStartDate,");
            sql.AppendLine("SePediatricResponsibility.ListedEnddate,");
            sql.AppendLine("SePediatricResponsibility.Business_ID,");
            sql.AppendLine("SePediatricResponsibility.User_ID,");
            sql.AppendLine("SePediatricResponsibility.NotListedCode,");
            sql.AppendLine("SePediatricResponsibility.ChangedCode");
            sql.AppendLine("FROM   MainActor");

            sql.AppendLine("INNER JOIN PatientActor");
            sql.AppendLine("ON PatientActor.ActorID = MainActor.ActorID");

            sql.AppendLine("INNER JOIN SePatientActor ");
            sql.AppendLine("ON SePatientActor.ActorID = MainActor.ActorID");

            // The active filter sits inside the derived table, so the LEFT JOIN still keeps the
            // patient when no active responsibility exists.
            sql.AppendLine("LEFT JOIN (SELECT * FROM SePediatricResponsibility WHERE Active = 1 ) AS SePediatricResponsibility");
            sql.AppendLine("ON SePediatricResponsibility.PatientActor_ID = MainActor.ActorID            ");

            sql.AppendLine("LEFT JOIN Address");
            sql.AppendLine("ON Address.Actor_ID = MainActor.ActorID         ");

            // Keeps patients by birth year only. With maximumChildAge 19 the text reads ">
            // year(now) - 20", so anyone born in the current year minus 19 or later is kept,
            // whatever their birthday.
            sql.AppendLine("WHERE  Datepart(YEAR, BirthDate) > Datepart(YEAR, Getdate()) - " + (maximumChildAge + 1).ToString());
            // In SQL Server NULLs sort last under DESC, so active rows come first, newest RegDate
            // first, and TOP 1 picks from them.
            sql.AppendLine("AND MainActor.ActorID = @ActorID ORDER BY SePediatricResponsibility.Active DESC, SePediatricResponsibility.RegDate DESC");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", actorId));

            return DatabaseFactory.ExecuteDataSet(sql.ToString(), null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Returns the patient's whole responsibility history, active and inactive, in the same
        /// order as GetPediatricInfoTop, plus each row's id and the DisplayedName of the user who
        /// registered it. A patient with no responsibility rows still yields one row with null
        /// responsibility columns. A patient with more than one Address row repeats each
        /// responsibility row.
        /// </summary>
        internal DataSet GetPediatricInfo(int actorId, int maximumChildAge)
        {

            StringBuilder sql = new StringBuilder();
            sql.AppendLine("SELECT MainActor.ActorID,");
            sql.AppendLine("Birthdate, ");
            sql.AppendLine("'ExaminedThisYear' = CASE");
            sql.AppendLine("WHEN ( Datepart(year, Getdate()) = ( Datepart(year, ExaminationDate) ) ) THEN 1");
            sql.AppendLine("ELSE 0");
            sql.AppendLine("END,");
            sql.AppendLine("SePediatricResponsibility.Active,");
            sql.AppendLine("ISNULL(SePediatricResponsibility.IsInCatchmentArea, ");
            sql.AppendLine("(CASE WHEN (Address.PostalCode IN (SELECT Area FROM AnnouncementArea)) THEN 1 ");
            sql.AppendLine("WHEN  Address.PostalCode = '' THEN NULL");
            sql.AppendLine("ELSE 0 END)) AS IsInCatchmentArea,");
            sql.AppendLine("SePediatricResponsibility.RegDate,");
            sql.AppendLine("SePediatricResponsibility.ListedStartDate,");
            sql.AppendLine("SePediatricResponsibility.ListedEnddate,");
            sql.AppendLine("SePediatricResponsibility.NotListedCode,");
            sql.AppendLine("SePediatricResponsibility.Business_ID,");
            sql.AppendLine("SePediatricResponsibility.User_ID,");
            sql.AppendLine("SePediatricResponsibility.PediatricResponsibilityID,");
            // Looks up the name by matching User_ID against MainActor.ActorID. With no match or a
            // null User_ID, UpdatedBy is NULL.
            sql.AppendLine("(SELECT DisplayedName FROM MainActor WHERE ActorID = SePediatricResponsibility.User_ID) as UpdatedBy,");
            sql.AppendLine("SePediatricResponsibility.ChangedCode");
            sql.AppendLine("FROM   MainActor");

            sql.AppendLine("INNER JOIN PatientActor");
            sql.AppendLine("ON PatientActor.ActorID = MainActor.ActorID");

            sql.AppendLine("LEFT JOIN (SELECT * FROM SePediatricResponsibility ) AS SePediatricResponsibility");
            sql.AppendLine("ON SePediatricResponsibility.PatientActor_ID = MainActor.ActorID");

            sql.AppendLine("LEFT JOIN Address");
            sql.AppendLine("ON Address.Actor_ID = MainActor.ActorID         ");

            sql.AppendLine("WHERE  Datepart(YEAR, BirthDate) > Datepart(YEAR, Getdate()) - " + (maximumChildAge + 1).ToString());
            sql.AppendLine("AND MainActor.ActorID = @ActorID ORDER BY SePediatricResponsibility.Active DESC, SePediatricResponsibility.RegDate DESC");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", actorId));

            return DatabaseFactory.ExecuteDataSet(sql.ToString(), null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Both the patient id and the responsibility id must match, so an id that belongs to
        /// another patient gives an empty table.
        /// </summary>
        internal DataSet GetPediatrics(int actorId, int pediatricID)
        {
            string sql = "SELECT * FROM SePediatricResponsibility WHERE PatientActor_ID = @ActorID AND PediatricResponsibilityID = @PediatricResponsibilityID ORDER BY RegDate DESC";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", actorId));
            parameters.Add(new SqlParameter("@PediatricResponsibilityID", pediatricID));

            return DatabaseFactory.ExecuteDataSet(sql, null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Setting a start date also marks the row active. A null date is passed as DBNull so the
        /// column is cleared.
        /// </summary>
        internal bool UpdatePediatricInfoListedStart(int pediatricId, DateTime? dtListedStart)
        {
            string sql = "UPDATE SePediatricResponsibility SET ListedStartDate = @ListedStartDate, Active = 1 WHERE PediatricResponsibilityID = @PediatricResponsibilityID";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ListedStartDate", (object)dtListedStart ?? DBNull.Value));
            parameters.Add(new SqlParameter("@PediatricResponsibilityID", pediatricId));
            return DatabaseFactory.ExecuteNonQuery(sql, null, parameters, 30) > 0;
        }

        /// <summary>
        /// Changes only the end date: Active stays as it is. A null EndDate is bound as DBNull and
        /// clears the column.
        /// </summary>
        internal bool UpdatePediatricInfoListedEnd(OPUS.BusinessLogic.Controllers.PediatricInfo pedInfo)
        {
            string sql = "UPDATE SePediatricResponsibility SET ListedEndDate = @ListedEndDate WHERE PediatricResponsibilityID = @PediatricResponsibilityID";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ListedEndDate", (object)pedInfo.EndDate ?? DBNull.Value));
            parameters.Add(new SqlParameter("@PediatricResponsibilityID", pedInfo.PediatricID));
            return DatabaseFactory.ExecuteNonQuery(sql, null, parameters, 30) > 0;
        }

        /// <summary>
        /// Adds one responsibility row with RegDate taken from the database clock. It does not
        /// change Active on the patient's other rows.
        /// </summary>
        internal bool InsertPediatricInfo(OPUS.BusinessLogic.Controllers.PediatricInfo pediatricInfo)
        {
            string sql = "INSERT INTO SePediatricResponsibility ([PatientActor_ID],[User_ID],[Business_ID],[Active],[ListedStartDate],[ListedEndDate],[RegDate],[IsInCatchmentarea],[NotListedCode], [ChangedCode])" +
                " VALUES(@PatientActor_ID, @User_ID, @Business_ID, @Active, @ListedStartDate, @ListedEndDate, GETDATE(), @IsInCatchmentarea, @NotListedCode, @ChangedCode)";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@PatientActor_ID", pediatricInfo.PatientID));
            parameters.Add(new SqlParameter("@User_ID", pediatricInfo.UserID));
            parameters.Add(new SqlParameter("@Business_ID", pediatricInfo.BusinessID));
            parameters.Add(new SqlParameter("@Active", pediatricInfo.Active));
            // A SqlParameter with a null Value counts as not supplied, so each empty nullable
            // field is bound as DBNull to store SQL NULL.
            if (!pediatricInfo.StartDate.HasValue)
            {
                parameters.Add(new SqlParameter("@ListedStartDate", DBNull.Value));
            }
            else
            {
                parameters.Add(new SqlParameter("@ListedStartDate", pediatricInfo.StartDate));
            }
            if (!pediatricInfo.EndDate.HasValue)
            {
                parameters.Add(new SqlParameter("@ListedEndDate", DBNull.Value));
            }
            else
            {
                parameters.Add(new SqlParameter("@ListedEndDate", pediatricInfo.EndDate));
            }
            if (!pediatricInfo.IsInCatchmentArea.HasValue)
            {
                parameters.Add(new SqlParameter("@IsInCatchmentarea", DBNull.Value));
            }
            else
            {
                parameters.Add(new SqlParameter("@IsInCatchmentarea", pediatricInfo.IsInCatchmentArea));
            }
            if (!pediatricInfo.NotListedCode.HasValue)
            {
                parameters.Add(new SqlParameter("@NotListedCode", DBNull.Value));
            }
            else
            {
                parameters.Add(new SqlParameter("@NotListedCode", pediatricInfo.NotListedCode));
            }
            if (!pediatricInfo.ChangedCode.HasValue)
            {
                parameters.Add(new SqlParameter("@ChangedCode", DBNull.Value));
            }
            else
            {
                parameters.Add(new SqlParameter("@ChangedCode", pediatricInfo.ChangedCode));
            }
            return DatabaseFactory.ExecuteNonQuery(sql, null, parameters, 30) > 0;
        }

        /// <summary>
        /// When createNewTable is true, first runs the Createpedstatistics procedure for the year
        /// and ignores whatever it returns. Then selects every row of that year's statistics table,
        /// joined to Patient.
        /// </summary>
        internal DataSet GetPedStatisticsForYear(string yearSelected, bool createNewTable)
        {
            StringBuilder sql = new StringBuilder();

            if (createNewTable)
            {
                // For yearSelected "2023" this gives the string "2023-01-01", which the procedure
                // receives as @StartDate.
                string yearParameter = yearSelected.ToString() + "-01-01";
                sql.AppendLine("EXEC Createpedstatistics @StartDate;");

                List<SqlParameter> parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("@StartDate", yearParameter));

                // Passes 0 where the other calls pass 30.
                DatabaseFactory.ExecuteDataSet(sql.ToString(), null, parameters, null, 0, CommandType.Text);

                // Starts a fresh builder so the following SELECT does not contain the EXEC again.
                sql = new StringBuilder();
            }

            // A table name cannot be a parameter, so the year becomes part of a bracketed
            // identifier: "2023" gives [PediatricStatistics2023]. Each "]" is doubled so the
            // bracket cannot be closed early, and a null year gives [PediatricStatistics].
            string tableName = "[PediatricStatistics" + (yearSelected ?? string.Empty).Replace("]", "]]") + "]";
           
            sql.Append("SELECT Patient.ActorID, \n");
            sql.Append("       Patient.CustomerNo, \n");
            sql.Append("       Patient.DisplayedName, \n");
            sql.Append("       Patient.DisplayedPersonalNo, \n");
            sql.Append("       MandatoryAge, \n");
            sql.Append("       Patient.Active, \n");
            // ISNULL turns missing dates into '' and a missing NotListedCode into -1, so callers
            // see a fixed value instead of DBNull.
            sql.Append("       Isnull(Patient.RegMoved, '')    AS RegMoved, \n");
            sql.Append("       Isnull(Patient.RegQuitted, '')  AS RegQuitted, \n");
            sql.Append("       Isnull(Patient.RegDeceased, '') AS RegDeceased, \n");
            sql.Append("       CatchmentareaBeginningOfYear, \n");
            sql.Append("       CatchmentareaEndOfYear, \n");
            sql.Append("       Isnull(ListedStartDate, '')     AS ListedStartDate, \n");
            sql.Append("       Isnull(ListedEndDate, '')       AS ListedEndDate, \n");
            sql.Append("       Isnull(NotListedCode, -1)       AS NotListedCode, \n");
            sql.Append("       ExaminedDatesListed, \n");
            sql.Append("       ExaminedDatesNotListed, \n");
            sql.Append("       RecallDates, \n");
            sql.Append("       NextBookingDate, \n");
            sql.Append("       ActorGroups, \n");
            sql.Append("       Patient.RespBusiness_ID, \n");
            sql.Append("       Patient.BirthDate \n");
            sql.Append("FROM   " + tableName + " \n");
            // LEFT JOIN keeps every statistics row. Patient columns are NULL where the ActorID has
            // no Patient row.
            sql.Append("       LEFT JOIN Patient \n");
            sql.Append("         ON " + tableName + ".ActorID = Patient.ActorID ");
           
            return DatabaseFactory.ExecuteDataSet(sql.ToString(), null, null, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Matches the name in sys.objects without any schema or type filter. An empty table means
        /// no object of that name exists, and one row carries its create_date. The name is built
        /// exactly as in GetPedStatisticsForYear, without the brackets.
        /// </summary>
        internal DataSet CheckIfPedStatisticsTableExists(string yearSelected)
        {
            string sql = "SELECT create_date FROM sys.objects WHERE name = @name";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@name", "PediatricStatistics" + yearSelected));
            return DatabaseFactory.ExecuteDataSet(sql, null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Works as an insert or an update, decided by the id. With PediatricID 0 it inserts a new
        /// active row whose catchment flag is 0 and whose listed dates are NULL. With any other id
        /// it rewrites only the codes, user, business and RegDate of that row.
        /// </summary>
        internal bool UpdatePediatricInfoStatus(OPUS.BusinessLogic.Controllers.PediatricInfo pediatricInfo)
        {
            StringBuilder sql = new StringBuilder();
            sql.Append("IF @PediatricResponsibilityID = 0 \n");
            sql.Append("  BEGIN \n");
            sql.Append("      INSERT INTO [SePediatricResponsibility] \n");
            sql.Append("                  ([PatientActor_ID], \n");
            sql.Append("                   [User_ID], \n");
            sql.Append("                   [Business_ID], \n");
            sql.Append("                   [Active], \n");
            sql.Append("                   [RegDate], \n");
            sql.Append("                   [IsInCatchmentarea], \n");
            sql.Append("                   [ListedStartDate], \n");
            sql.Append("                   [ListedEndDate], \n");
            sql.Append("                   [NotListedCode], \n");
            sql.Append("                   [ChangedCode]) \n");
            sql.Append("      VALUES      (@PatientActor_ID, \n");
            sql.Append("                   @User_ID, \n");
            sql.Append("                   @Business_ID, \n");
            sql.Append("                   1, \n");
            sql.Append("                   Getdate(), \n");
            sql.Append("                   0, \n");
            sql.Append("                   NULL, \n");
            sql.Append("                   NULL, \n");
            sql.Append("                   @NotListedCode, \n");
            sql.Append("                   @ChangedCode) \n");
            sql.Append("  END \n");
            sql.Append("ELSE \n");
            sql.Append("  BEGIN \n");
            sql.Append("      UPDATE SePediatricResponsibility \n");
            sql.Append("      SET    ChangedCode = @ChangedCode, \n");
            sql.Append("             RegDate = Getdate(), \n");
            sql.Append("             Business_ID = @Business_ID, \n");
            sql.Append("             User_ID = @User_ID, \n");
            sql.Append("             NotListedCode = @NotListedCode \n");
            sql.Append("      WHERE  PediatricResponsibilityID = @PediatricResponsibilityID \n");
            sql.Append("  END ");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@User_ID", pediatricInfo.UserID));
            parameters.Add(new SqlParameter("@Business_ID", pediatricInfo.BusinessID));
            parameters.Add(new SqlParameter("@PediatricResponsibilityID", pediatricInfo.PediatricID));
            // The patient id is bound in both cases because the batch refers to it, although only
            // the insert branch uses it.
            parameters.Add(new SqlParameter("@PatientActor_ID", pediatricInfo.PatientID));

            if (!pediatricInfo.NotListedCode.HasValue)
            {
                parameters.Add(new SqlParameter("@NotListedCode", DBNull.Value));
            }
            else
            {
                parameters.Add(new SqlParameter("@NotListedCode", pediatricInfo.NotListedCode));
            }
            if (!pediatricInfo.ChangedCode.HasValue)
            {
                parameters.Add(new SqlParameter("@ChangedCode", DBNull.Value));
            }
            else
            {
                parameters.Add(new SqlParameter("@ChangedCode", pediatricInfo.ChangedCode));
            }
            return DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, parameters, 30) > 0;
        }

        /// <summary>
        /// After deleting a row, sets Active = 1 on the patient's remaining row with the highest
        /// PediatricResponsibilityID, so the newest leftover row becomes current. It does not clear
        /// Active on any other rows.
        /// </summary>
        internal bool DeletePediatricInfo(OPUS.BusinessLogic.Controllers.PediatricInfo pediatricInfo)
        {
            string sql = "DELETE FROM SePediatricResponsibility WHERE PediatricResponsibilityID = @PediatricResponsibilityID";

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@PediatricResponsibilityID", pediatricInfo.PediatricID));
            bool deleted = DatabaseFactory.ExecuteNonQuery(sql, null, parameters, 30) > 0;
            if (deleted)
            {
                parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("@PatientActor_ID", pediatricInfo.PatientID));
                string sqlUpdate = "UPDATE SePediatricResponsibility SET Active = 1 WHERE PediatricResponsibilityID = (SELECT TOP 1 PediatricResponsibilityID FROM SePediatricResponsibility WHERE PatientActor_ID = @PatientActor_ID ORDER BY PediatricResponsibilityID Desc)";

                // When a delete succeeds, the return value reports the follow-up update. When the
                // patient has no rows left, that update touches nothing and the method returns
                // false.
                return DatabaseFactory.ExecuteNonQuery(sqlUpdate, null, parameters, 30) > 0;
            }
            return deleted;
        }

        /// <summary>
        /// Resets MandatoryAge to 0 at most once per calendar year, then returns the stored value.
        /// If MandatoryAgeResetDate is NULL or lies in an earlier year, the flag is cleared and the
        /// date is set to now. A later call in the same year leaves the flag as it is.
        /// </summary>
        internal bool CheckResetAndGetChildMandatoryAge(int actorId)
        {
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", actorId));

            var sql = new StringBuilder();
            sql.AppendLine("DECLARE @ResetDate AS DATETIME = (SELECT MandatoryAgeResetDate FROM SePatientActor WHERE ActorID = @ActorID);");
            sql.AppendLine("IF @ResetDate IS NULL OR ");
            sql.AppendLine("   (@ResetDate IS NOT NULL AND DATEPART(YEAR, GETDATE()) > DATEPART(YEAR, @ResetDate)) ");
            sql.AppendLine("BEGIN");
            sql.AppendLine("    UPDATE SePatientActor SET MandatoryAgeResetDate = GETDATE(), MandatoryAge = 0 WHERE ActorID = @ActorID;");
            sql.AppendLine("END;");
            sql.AppendLine("SELECT MandatoryAge FROM SePatientActor WHERE ActorID = @ActorID; ");

            // A patient without a SePatientActor row leaves @ResetDate NULL; the UPDATE then
            // changes nothing and the SELECT returns no rows, so the method returns false.
            var result = DatabaseFactory.ExecuteDataSet(sql.ToString(), null, parameters, null, 30, CommandType.Text);
            var patientMandatoryAge = false;
            if (result.Tables[0].Rows.Count > 0)
            {
                patientMandatoryAge = OPUS.General.OpusConvertDBNull.NullToBool(result.Tables[0].Rows[0][0]);
            }
            return patientMandatoryAge;
        }

        /// <summary>
        /// Sets the flag that CheckResetAndGetChildMandatoryAge clears each new year. The
        /// affected-row count is ignored, so an unknown ActorID passes silently.
        /// </summary>
        internal void UpdateChildMandatoryAge(int patientActorId, bool mandatoryAge)
        {
            var sql = "UPDATE SePatientActor SET MandatoryAge = @MandatoryAge WHERE ActorID = @ActorID; ";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", patientActorId));
            parameters.Add(new SqlParameter("@MandatoryAge", mandatoryAge));
            DatabaseFactory.ExecuteNonQuery(sql, null, parameters, 30);
        }

    }
}
