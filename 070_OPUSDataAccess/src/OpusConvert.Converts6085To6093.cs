/*
 * Database conversion steps that move older data into newer tables. Convert6085_TimerToWorkPeriod
 * walks each employee day by day from the start of last year to 36 months ahead. For each day it
 * asks GetScheme for the scheme in force, uses GetWeekIndex and GetDayIndex to pick the
 * working-hours row and the JobbDag/JobbTid columns for that day, and inserts WorkPeriod rows for
 * each linked resource. Conversions 6088, 6090 and 6091 each run SQL inside one transaction on a
 * new connection, committing at the end and rolling back and rethrowing on any exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Main;


namespace OPUS.DataAccess
{
    partial class OpusConvert
    {
        /// <summary>
        /// Returns the 1-based week of the scheme's repeating cycle that schemeDay falls in, giving
        /// a value from 1 to WeekType when the counted week is positive. Weeks are counted with the
        /// current culture's calendar and week rule, with Monday as the first day. A WeekType of
        /// zero makes Decimal.Remainder throw DivideByZeroException.
        /// </summary>
        private short GetWeekIndex(DataRow drScheme, DateTime schemeDay)
        {
            int weekIndex;
            // Fixed schemes use schemeDay's calendar week number directly. Other types count the
            // weeks elapsed since StartDate's week, which counts as week 1.
            if ((short)drScheme["SchemeType"] == (short)EnumSchemeType.Fixed) 
            { // Fixed scheme...
                weekIndex = (short)System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(schemeDay, System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule, DayOfWeek.Monday);
            }
            else
            { // Increasing or decreasing followed by fixed scheme...
                weekIndex = (short)System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(((DateTime)drScheme["StartDate"]), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule, DayOfWeek.Monday);
                int toWeek = (short)System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(schemeDay, System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule, DayOfWeek.Monday);
                // Same-year example: StartDate in week 10 and schemeDay in week 12 gives 12 - 10 +
                // 1 = 3. If StartDate's year is after schemeDay's, neither branch runs and
                // StartDate's own week number is kept.
                if (((DateTime)drScheme["StartDate"]).Year == schemeDay.Year)
                {
                    weekIndex = toWeek - weekIndex + 1;
                }
                else if (((DateTime)drScheme["StartDate"]).Year < schemeDay.Year)
                {
                    int tmpStartYear = ((DateTime)drScheme["StartDate"]).Year;
                    // Starting at 2 minus the start week means that, after the first year's week
                    // count minus one is added, the total covers the weeks from StartDate's week
                    // to that year's last week.
                    int totalNumWeeks = 0 - weekIndex + 2;
                    for (; tmpStartYear < schemeDay.Year; tmpStartYear++)
                    {
                        // Each earlier year adds the week number of its 31 December less one,
                        // counting that last week together with the next year's first week.
                        int numWeeksYear = (short)System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(new DateTime(tmpStartYear, 12, 31), System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule, DayOfWeek.Monday);
                        totalNumWeeks = totalNumWeeks + numWeeksYear - 1;

                        // The weeks of schemeDay's own year are added here. When the year before
                        // schemeDay ends mid-week, their first week overlaps the last counted
                        // week, so one is subtracted. If 31 December is a Sunday, there is no
                        // overlap and all of them are added.
                        if (tmpStartYear + 1 == schemeDay.Year)
                        {
                            totalNumWeeks = totalNumWeeks + toWeek - (new DateTime(tmpStartYear, 12, 31).DayOfWeek != DayOfWeek.Sunday ? 1 : 0);
                        }
                    }
                    // Example: start week 50 with 31 December in week 53 gives -48 + 53 - 1 = 4.
                    // Then, with toWeek 2 and 31 December a Wednesday, the result is 4 + 2 - 1 =
                    // 5.
                    weekIndex = totalNumWeeks;
                }
                
            }

            // Folds the running week count into the cycle, and a remainder of 0 stands for the
            // cycle's last week, so it is mapped to WeekType. Example with WeekType 2: a count of
            // 3 gives 1, and a count of 4 gives 0, which becomes 2.
            weekIndex = (short)Decimal.Remainder(weekIndex, (short)drScheme["WeekType"]);
            if (weekIndex == 0)
            {
                weekIndex = (short)drScheme["WeekType"];
            }
            return (short)weekIndex;
        }

        /// <summary>
        /// Finds the working-hours row for dtmSchemeDay's cycle week in the already loaded table
        /// "Table". For ByChair schemes, the chair value is the second space-separated token of
        /// resourceName and goes unquoted into the filter, so a name with no space throws
        /// IndexOutOfRangeException. Otherwise only Chair 0 rows match. Returns the first matching
        /// row, or null when none match.
        /// </summary>
        private DataRow GetWorkingHours(DataRow drScheme, DataSet dsWorkingHours, DateTime dtmSchemeDay, string resourceName)
        {
            short weekIndex = GetWeekIndex(drScheme, dtmSchemeDay);
            string filter = "WeekIndex = " + weekIndex.ToString();
            if ((bool)drScheme["ByChair"])
            {
                string[] chairArr = resourceName.Split(' ');
                filter = filter + " AND Chair = " + chairArr[1].ToString();
            }
            else
            {
                filter = filter + " AND Chair = 0";
            }
            DataRow[] drFltr = dsWorkingHours.Tables["Table"].Select(filter);
            if (drFltr.Length > 0)
            {
                return drFltr[0];
            }
            return null;
        }

        /// <summary>
        /// Maps DayOfWeek to 1 for Monday through 7 for Sunday, the suffix used to build the
        /// JobbDag and JobbTid column names. The default branch runs only for a value outside the
        /// DayOfWeek members, which is then treated as Monday.
        /// </summary>
        private short GetDayIndex(DateTime dtmSchemeDay)
        {
            switch (dtmSchemeDay.DayOfWeek)
            {
                case DayOfWeek.Monday:
                    return 1;
                case DayOfWeek.Tuesday:
                    return 2;
                case DayOfWeek.Wednesday:
                    return 3;
                case DayOfWeek.Thursday:
                    return 4;
                case DayOfWeek.Friday:
                    return 5;
                case DayOfWeek.Saturday:
                    return 6;
                case DayOfWeek.Sunday:
                    return 7;
                default:
                    break;
            }

            return 1;
        }

        /// <summary>
        /// Builds WorkPeriod rows from each employee's working-hours schemes. For every day in
        /// range and every linked resource, each worked day yields up to two periods, taken from
        /// the JobbTid pairs 1–2 and 3–4, or from fixed defaults when a pair holds a null. Existing
        /// WorkPeriod rows are not checked, so a second run inserts the same periods again.
        /// </summary>
        [OpusDB("Convert6085_TimerToWorkPeriod", 6085, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6085_TimerToWorkPeriod()
        {
            int Pages = 0;
            string Relationship = "";
            // The day loop runs from 1 January of last year through today plus 36 months,
            // including both ends.
            DateTime fDato = new System.DateTime(DateTime.Today.Year-1, 1, 1);
            DateTime tDato = DateTime.Today.AddMonths(36);
            DateTime i = fDato;
            // RecallType is set per employee below and written as AcceptRecall on every row
            // inserted for that employee.
            short RecallType = 1; //ALTIDTILGJENGELIG
            // The LEFT JOIN keeps employees with no WorkerTableOld match; their RecAvvik is
            // DBNull, which gives RecallType 1.
            string Query = "SELECT ActorID, EmployeeLicenseID, RecAvvik FROM EmployeeActor LEFT JOIN WorkerTableOld ON IDArkiv = ActorID";
            DataSet dsEmployees = MSSQLDM.ExecuteSQLAdapter(Query, ref Pages, ref Relationship);
            if (dsEmployees.Tables.Contains("Table"))
            {
                    foreach (DataRow drEmployee in dsEmployees.Tables["Table"].Rows)
                    {
                        // RecAvvik true gives 0, while false or null gives 1.
                        if (drEmployee["RecAvvik"] != DBNull.Value && (bool)drEmployee["RecAvvik"])
                        {
                            RecallType = 0; //KREVGODKJENNEFORREFERENSLOGIN
                        }
                        else
                        {
                            RecallType = 1; //ALTIDTILGJENGELIG
                        }
                        Query = "select lnkEmployeeResource.*, Resource.ResourceName from lnkEmployeeResource LEFT JOIN Resource ON Resource.ResourceID = lnkEmployeeResource.Resource_ID WHERE lnkEmployeeResource.Employee_ID = " + drEmployee["ActorID"]?.ToString();
                        DataSet dsResources = MSSQLDM.ExecuteSQLAdapter(Query, ref Pages, ref Relationship);
                        if (dsResources.Tables.Contains("Table"))
                        {
                            // periodTo marks the last day the current scheme covers. It is reset
                            // to its default for each employee, so the first day always triggers a
                            // scheme lookup.
                            DateTime periodTo = new DateTime();// Make sure that we store period to exact same date.
                            DataRow drScheme = null;
                            DataSet dsWorkingHours = null;
                            i = fDato; // Convert from the start of last year up to three years ahead of today.
                            for (; i <= tDato; i = i.AddDays(1))
                            {
                                // The scheme and its working hours are loaded once and reused for
                                // each day until i passes periodTo, which GetScheme updates
                                // through its ref parameter. When no scheme is found,
                                // dsWorkingHours is null and days are skipped until the next
                                // lookup.
                                if (periodTo == new DateTime() || i > periodTo)
                                {
                                    drScheme = GetScheme((int)drEmployee["EmployeeLicenseID"], i, ref periodTo);

                                    if (drScheme != null)
                                    {
                                        dsWorkingHours = GetWorkingHours(drScheme);
                                    }
                                    else
                                        dsWorkingHours = null;
                                }

                                if (dsWorkingHours != null)
                                {
                                    foreach (DataRow drResource in dsResources.Tables["Table"].Rows)
                                    {
                                        // Each resource is looked up separately because, for
                                        // ByChair schemes, the chair comes from the resource's
                                        // name; a resource with no Resource match has an empty
                                        // name and then throws.
                                        DataRow drWorkingHours = GetWorkingHours(drScheme, dsWorkingHours, i, drResource["ResourceName"].ToString());
                                        if (drWorkingHours != null)
                                        {
                                            short dayIndex = GetDayIndex(i);
                                            // JobbDag for the day must be true for any row to be
                                            // inserted; a DBNull in that column makes the cast
                                            // throw.
                                            if ((bool)drWorkingHours["JobbDag" + dayIndex.ToString()])
                                            {
                                                string startTimeT1S = "";
                                                // Period 1 uses JobbTid{d}1 as its start and
                                                // JobbTid{d}2 as its end, but only if both are
                                                // non-null; otherwise the else branch inserts
                                                // 08:00–12:00.
                                                if (drWorkingHours["JobbTid" + dayIndex.ToString() + "1"] != DBNull.Value &&
                                                    drWorkingHours["JobbTid" + dayIndex.ToString() + "2"] != DBNull.Value)
                                                {// Come to work in period 1 and remain in period 2
                                                    startTimeT1S = drWorkingHours["JobbTid" + dayIndex.ToString() + "1"].ToString();
                                                    // Drops everything up to the first space, leaving
                                                    // the time text; with no space, IndexOf returns -1
                                                    // and Substring(0) keeps the whole string. Example:
                                                    // a value whose text is "<date> 07:30:00" becomes
                                                    // "07:30:00", read below as 7 h 30 min. The midnight
                                                    // check matches only that exact text.
                                                    int index = startTimeT1S.IndexOf(' ');
                                                    startTimeT1S = startTimeT1S.Substring(index + 1);
                                                    // If we ignore seconds a WorkPeriod will bee 00:00 unless user registers as soon as they come to work.
                                                    if (startTimeT1S == "00:00:00")
                                                    {// So we register our selfs.
                                                        startTimeT1S = "00:01:00";
                                                    }
                                                    // Hour and minute come from the first two
                                                    // colon-separated parts, and the seconds part is
                                                    // dropped.
                                                    string[] sArrayT1S = startTimeT1S.Split(':');
                                                    TimeSpan startTimeT1 = new TimeSpan(Convert.ToInt32(sArrayT1S[0]), Convert.ToInt32(sArrayT1S[1]), 0);
                                                    DateTime periodStart = new DateTime(i.Year, i.Month, i.Day, Convert.ToInt32(sArrayT1S[0]), Convert.ToInt32(sArrayT1S[1]), 0);
                                                    string startTimeT2E = drWorkingHours["JobbTid" + dayIndex.ToString() + "2"].ToString();
                                                    index = startTimeT2E.IndexOf(' ');
                                                    startTimeT2E = startTimeT2E.Substring(index + 1);
                                                    // Midnight as an end time is read as 23:59 on the
                                                    // same day, since periodEnd is always built on day
                                                    // i.
                                                    if (startTimeT2E == "00:00:00")
                                                    {// If we ignore seconds a WorkPeriod will bee 00:00 unless user registers as soon as they come to work
                                                        startTimeT2E = "23:59:00";
                                                    }
                                                    string[] sArrayT2E = startTimeT2E.Split(':');
                                                    TimeSpan endTimeT2 = new TimeSpan(Convert.ToInt32(sArrayT2E[0]), Convert.ToInt32(sArrayT2E[1]), 0);
                                                    // A pair whose start is not before its end, such as
                                                    // 16:00 to 08:00 or equal times, produces no row.
                                                    // Example: 07:30 to 15:45 inserts a row with a
                                                    // Duration of 495 minutes.
                                                    if (startTimeT1 < endTimeT2)
                                                    {// Worked for a while
                                                        DateTime periodEnd = new DateTime(i.Year, i.Month, i.Day, Convert.ToInt32(sArrayT2E[0]), Convert.ToInt32(sArrayT2E[1]), 0);
                                                        // Columns in order: ActorID, Resource_ID, today's
                                                        // date via GetSQLDate as Created, Locked 0, the
                                                        // start and end times, Duration in minutes,
                                                        // RecallType as AcceptRecall, and Status 1. The
                                                        // values are concatenated into the statement text.
                                                        string sql = "INSERT INTO WorkPeriod (Employee_ID, Resource_ID, Created, Locked, PeriodStart, PeriodEnd, Duration, AcceptRecall, Status) ";
                                                        sql = sql + " VALUES(" + drEmployee["ActorID"]?.ToString();
                                                        sql = sql + ", " + drResource["Resource_ID"]?.ToString();
                                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDate(DateTime.Now);
                                                        sql = sql + ", 0";
                                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(periodStart);
                                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(periodEnd);
                                                        TimeSpan Duration = periodEnd.Subtract(periodStart);
                                                        sql = sql + ", " + Duration.TotalMinutes.ToString();
                                                        sql = sql + ", " + RecallType.ToString();
                                                        sql = sql + ", 1";
                                                        sql = sql + " )";
                                                        MSSQLDM.ExecuteSQL(sql, ref Pages, ref Relationship);
                                                    }
                                                }
                                                else
                                                { // Just insert what we have
                                                    // The default first period runs 08:00–12:00 with a
                                                    // Duration of 240 minutes, and is inserted whenever
                                                    // JobbTid{d}1 or JobbTid{d}2 is null.
                                                    string sql = "INSERT INTO WorkPeriod (Employee_ID, Resource_ID, Created, Locked, PeriodStart, PeriodEnd, Duration, AcceptRecall, Status) ";
                                                    sql = sql + " VALUES(" + drEmployee["ActorID"]?.ToString();
                                                    sql = sql + ", " + drResource["Resource_ID"]?.ToString();
                                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDate(DateTime.Now);
                                                    sql = sql + ", 0";
                                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(new DateTime(i.Year, i.Month, i.Day, 8, 0, 0));
                                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(new DateTime(i.Year, i.Month, i.Day, 12, 0, 0));
                                                    DateTime periodEnd = new DateTime(i.Year, i.Month, i.Day, 12, 0, 0);
                                                    TimeSpan Duration = periodEnd.Subtract(new DateTime(i.Year, i.Month, i.Day, 8, 0, 0));
                                                    sql = sql + ", " + Duration.TotalMinutes.ToString();
                                                    sql = sql + ", " + RecallType.ToString();
                                                    sql = sql + ", 1";
                                                    sql = sql + " )";
                                                    MSSQLDM.ExecuteSQL(sql, ref Pages, ref Relationship);
                                                }
                                                // The second period is handled independently of the
                                                // first, with JobbTid{d}3 as its start and
                                                // JobbTid{d}4 as its end, and the same midnight
                                                // adjustments and start-before-end check.
                                                if (drWorkingHours["JobbTid" + dayIndex.ToString() + "3"] != DBNull.Value &&
                                                    drWorkingHours["JobbTid" + dayIndex.ToString() + "4"] != DBNull.Value)
                                                {
                                                    string startTimeT3S = drWorkingHours["JobbTid" + dayIndex.ToString() + "3"].ToString();
                                                    int index = startTimeT3S.IndexOf(' ');
                                                    startTimeT3S = startTimeT3S.Substring(index + 1);
                                                    if (startTimeT3S == "00:00:00")
                                                    {// If we ignore seconds a WorkPeriod will bee 00:00 unless user registers as soon as they come to work
                                                        startTimeT3S = "00:01:00";
                                                    }
                                                    string[] sArrayT3S = startTimeT3S.Split(':');
                                                    TimeSpan startTimeT3 = new TimeSpan(Convert.ToInt32(sArrayT3S[0]), Convert.ToInt32(sArrayT3S[1]), 0);
                                                    DateTime periodStart = new DateTime(i.Year, i.Month, i.Day, Convert.ToInt32(sArrayT3S[0]), Convert.ToInt32(sArrayT3S[1]), 0);
                                                    string startTimeT4E = drWorkingHours["JobbTid" + dayIndex.ToString() + "4"].ToString();
                                                    index = startTimeT4E.IndexOf(' ');
                                                    startTimeT4E = startTimeT4E.Substring(index + 1);
                                                    if (startTimeT4E == "00:00:00")
                                                    {// If we ignore seconds a WorkPeriod will bee 00:00 unless user registers as soon as they come to work
                                                        startTimeT4E = "23:59:00";
                                                    }
                                                    string[] sArrayT4E = startTimeT4E.Split(':');
                                                    TimeSpan endTimeT4 = new TimeSpan(Convert.ToInt32(sArrayT4E[0]), Convert.ToInt32(sArrayT4E[1]), 0);
                                                    if (startTimeT3 < endTimeT4)
                                                    {
                                                        DateTime periodEnd = new DateTime(i.Year, i.Month, i.Day, Convert.ToInt32(sArrayT4E[0]), Convert.ToInt32(sArrayT4E[1]), 0);
                                                        string sql = "INSERT INTO WorkPeriod (Employee_ID, Resource_ID, Created, Locked, PeriodStart, PeriodEnd, Duration, AcceptRecall, Status) ";
                                                        sql = sql + " VALUES(" + drEmployee["ActorID"]?.ToString();
                                                        sql = sql + ", " + drResource["Resource_ID"]?.ToString();
                                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDate(DateTime.Now);
                                                        sql = sql + ", 0";
                                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(periodStart);
                                                        sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(periodEnd);
                                                        TimeSpan Duration = periodEnd.Subtract(periodStart);
                                                        sql = sql + ", " + Duration.TotalMinutes.ToString();
                                                        sql = sql + ", " + RecallType.ToString();
                                                        sql = sql + ", 1";
                                                        sql = sql + " )";
                                                        MSSQLDM.ExecuteSQL(sql, ref Pages, ref Relationship);
                                                    }
                                                }
                                                else
                                                { // Just insert what we have
                                                    // The default second period runs 12:30–16:00 with a
                                                    // Duration of 210 minutes, so a worked day with all
                                                    // four times null gets both default rows.
                                                    string sql = "INSERT INTO WorkPeriod (Employee_ID, Resource_ID, Created, Locked, PeriodStart, PeriodEnd, Duration, AcceptRecall, Status) ";
                                                    sql = sql + " VALUES(" + drEmployee["ActorID"]?.ToString();
                                                    sql = sql + ", " + drResource["Resource_ID"]?.ToString();
                                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDate(DateTime.Now);
                                                    sql = sql + ", 0";
                                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(new DateTime(i.Year, i.Month, i.Day, 12, 30, 0));
                                                    sql = sql + ", " + OPUS.General.Functions.GetSQLDateTime(new DateTime(i.Year, i.Month, i.Day, 16, 0, 0));
                                                    DateTime periodEnd = new DateTime(i.Year, i.Month, i.Day, 16, 0, 0);
                                                    TimeSpan Duration = periodEnd.Subtract(new DateTime(i.Year, i.Month, i.Day, 12, 30, 0));
                                                    sql = sql + ", " + Duration.TotalMinutes.ToString();
                                                    sql = sql + ", " + RecallType.ToString();
                                                    sql = sql + ", 1";
                                                    sql = sql + " )";
                                                    MSSQLDM.ExecuteSQL(sql, ref Pages, ref Relationship);
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
            }
        }

        /// <summary>
        /// Copies MerkDag notes into PlannerNote in a single statement under a transaction.
        /// Employee_ID is the id mapped by dbo.GetNewBID, and Resource_ID is the lowest Resource_ID
        /// linked to that employee, or NULL when none is linked.
        /// </summary>
        [OpusDB("Convert6088_PlannerNote", 6088, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6088_PlannerNote()
        {
            SqlConnection cnn = new SqlConnection(LoginInfo.ConnectionString);
            cnn.Open();
            SqlTransaction Transaction = cnn.BeginTransaction();
            try
            {
                string SQL = "INSERT INTO [PlannerNote](" +
                "[Employee_ID], " +
                    "[Resource_ID], " +
                    "[PlannerDate], " +
                    "[Note])\n";
                // Tekst is converted to varchar(4000), so longer text is cut at 4000 characters.
                // Only rows whose DATO lies within the two GetSQLDate bounds and whose mapped id
                // is not NULL are copied, and the inner join drops MerkDag rows whose BID has no
                // workertableold row.
                SQL = SQL + "Select dbo.GetNewBID(BID)," +
                "(Select min(Resource_ID) from lnkEmployeeResource " +
                    " where Employee_ID = dbo.GetNewBID(BID)) as Resource_ID," +
                    "Dato,Convert(varchar(4000),Tekst) from dbo.MerkDag inner join workertableold on BID = workertableold.ID " +
                    "where DATO between " + OPUS.General.Functions.GetSQLDate(new DateTime(1900, 1, 1)) + 
                    " and  " + OPUS.General.Functions.GetSQLDate(new DateTime(2078, 1, 1)) + " \n";
                SQL += "AND dbo.GetNewBID(BID) IS NOT NULL";
                SqlCommand cmd = new SqlCommand(SQL, cnn, Transaction);
                // A CommandTimeout of 0 lets the statement run with no time limit.
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                Transaction.Commit();
            }
            catch (Exception ex)
            {
                // Any failure rolls back the whole insert and rethrows the exception to the
                // caller.
                Transaction.Rollback();
                throw ex;
            }
        }

        [OpusDB("Convert6093_Audit", 6093, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6093_Audit()
        {
        }

        [OpusDB("Convert6090_SMS", 6090, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6090_SMS()
        {
            SqlConnection cnn = new SqlConnection(LoginInfo.ConnectionString);
            cnn.Open();
            SqlTransaction Transaction = cnn.BeginTransaction();
            try
            {
                // GetNewBID maps BID to Employee_ID and GetNewRID maps RID to Business_ID, while
                // PID and UID are copied unchanged. The first four statements update every row of
                // their tables.
                SqlCommand cmd = new SqlCommand("Update SMS set Employee_ID = dbo.GetNewBID(BID),Business_ID = dbo.GetNewRID(RID),Customer_ID = PID, User_ID = UID", cnn, Transaction);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                cmd.CommandText = "Update SMSReply set Business_ID = dbo.GetNewRID(RID),Customer_ID = PID ";
                cmd.ExecuteNonQuery();

                cmd.CommandText = "Update SMSSettings set Business_ID = dbo.GetNewRID(RID)";
                cmd.ExecuteNonQuery();

                cmd.CommandText = "Update SMSText set Business_ID = dbo.GetNewRID(RID)";
                cmd.ExecuteNonQuery();
                
                // Type 1 texts take SendHoursBeforeAppmt from an SMSSettings row with the same
                // RID. TOP 1 with no ORDER BY picks any one row when several match, and no match
                // sets NULL. Because the match uses RID, it does not depend on the Business_ID
                // updates above.
                cmd.CommandText = "UPDATE SMSTEXT SET SendHoursBeforeAppmt = (Select TOP 1 SendHoursBeforeAppmt from SMSSettings WHERE SMSTEXT.RID = SMSSettings.RID) WHERE TYPE = 1";
                cmd.ExecuteNonQuery();
                
                // Marks Type 0 and Type 1 texts as in use, and other types keep their InUse value.
                cmd.CommandText = "UPDATE SMSText SET InUse = 1 WHERE Type in(0,1) ";
                cmd.ExecuteNonQuery();

                // Committing only here makes the six updates apply together or not at all.
                Transaction.Commit();
            }
            catch (Exception ex)
            {
                Transaction.Rollback();
                throw ex;
            }
        }
        /// <summary>
        /// Links each booking in timeavtale to its SMS. A row qualifies when SMS and PID are not
        /// null, the SMS is not yet linked, it belongs to the same customer, and the booking has a
        /// bookingobject whose actor is that PID. The customer match relies on SMS.Customer_ID,
        /// which Convert6090_SMS fills from PID, and the not-yet-linked check lets a rerun skip SMS
        /// ids inserted earlier.
        /// </summary>
        [OpusDB("Convert6091_SMS", 6091, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6091_SMS()
        {
            SqlConnection cnn = new SqlConnection(LoginInfo.ConnectionString);
            cnn.Open();
            SqlTransaction Transaction = cnn.BeginTransaction();
            try
            {
                SqlCommand cmd = new SqlCommand("" +
                    "INSERT INTO lnkBookingSMS (Booking_ID, SMS_ID)\n" +
                    "select ID, SMS from timeavtale \n" +
                    "where not sms is null\n" +
                    "and not pid is null\n" +
                    "and not sms in(select sms_ID from lnkbookingsms)\n" +
                    "and sms in(select smsID from sms where customer_ID = pid)\n" +
                    "and id in (select bookingid from bookingobject where actor_ID = pid and not actor_ID is null)\n", cnn, Transaction);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();
                Transaction.Commit();
            }
            catch (Exception ex)
            {
                Transaction.Rollback();
                throw ex;
            }
        }
    }
}
