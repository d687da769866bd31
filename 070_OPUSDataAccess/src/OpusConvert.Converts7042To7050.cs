/*
 * Database upgrade steps for the partial OpusConvert class, each tagged with an OpusDB attribute
 * that carries a step name and number. The largest step copies chair-based time appointments from
 * TimeAvtale into BaseBookingObject and BookingObject inside one transaction. It then derives
 * Period rows from the marker lines in each description, adds BookingHistory rows for moved
 * appointments and collapses duplicate Period rows before committing. Two smaller steps remove
 * resource 1 with its links and rewrite payment terminal wrapper paths. Private helpers read a
 * server and database name from the current user's registry, build an SQL login from them and load
 * five tables from that database in one batch.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text.RegularExpressions;
using Microsoft.Win32;                           // Registry

using OPUS.Main;                                 // OpusBuild.
using OPUS.General;                              // Functions, classes etc.
using OPUS.DataAccess.Properties;                // Resources

namespace OPUS.DataAccess
{
    /// <summary>
    /// Convert of old data.
    /// </summary>
    partial class OpusConvert
    {
        /// <summary>
        /// Convert time bookings to Bookings
        /// </summary>
        /// <remarks>DATABASE UPGRADE ROUTINE</remarks>
        [OpusDB("Convert7042_TimeavtaleToBookingWhereBIDIsNull", 7042, OpusAppVer.Opus70)]
        public void Convert7042_TimeavtaleToBookingWhereBIDIsNull()
        {
            // Once adjustments to adapt to SQL-server is made.
            SqlTransaction transaction;
            // The connection and transaction opened here are shared by both bulk copies and every
            // later command, so all inserts commit or roll back together; some of the reads go
            // through MSSQLDM without this transaction.
            SqlConnection connection = new SqlConnection(LoginInfo.ConnectionString);

            connection.Open();
            transaction = connection.BeginTransaction();

            try
            {
                string sql = "";
                int iReturn = 0;
                string strError = "";

                // Builds one row per appointment holding every column both destination tables
                // need. Constants fill fields that have no source, End is Dato plus Varighet
                // minutes, Description is cut to 300 characters, and OriginalBookingID points at
                // the row's own ID only when AntFlytt is above zero.
                sql += "Select \n";
                sql += "ID as BookingID,\n";
                sql += "dbo.GetNewBID(BID) as RespEmployee_ID,\n";
                sql += "PID as Actor_ID,\n";
                // When RID maps to nothing, Business_ID falls back to the mapped RID of the first
                // workertableold row whose ID equals BID.
                sql += "ISNULL(dbo.GetNewRID(RID), dbo.GetNewRID((select top 1 RID from workertableold WHERE ID = BID))) as Business_ID,\n";
                sql += "CASE WHEN AntFlytt > 0 THEN ID ELSE NULL END as OriginalBookingID,\n";
                sql += "ISNULL (REGDATO , DATO ) as RegDate,\n";
                sql += "Dato as Start,\n";
                sql += "Convert(varchar(300),Oppgave) as Description,\n";
                sql += "Varighet as Duration,\n";
                sql += "DATEADD (n , Varighet, Dato ) as [END],\n";
                sql += "ResourceID as Resource_ID,\n";
                sql += "0 as QuickCallSystem,\n";
                sql += "null as PatientHasArrived,\n";
                sql += "VarsletIkkeMott as AnnouncedDidNotTurnedUp,\n";
                sql += "Innkalles as SetToBeCalled,\n";
                sql += "Innkalt as Called,\n";
                sql += "null as RecallBatch_GUID,\n";
                sql += "null as Recall_GUID,\n";
                sql += "0 as Private,\n";
                sql += "1 as Busy,\n";
                sql += "null as BookingCode,\n";
                sql += "0 as IsRecurring,\n";
                sql += "0 as AllDayEvent,\n";
                sql += "getDate() as RevDate,\n";
                sql += "null as BookingCategory_GUID,\n";
                sql += "null as RegByUser_ID,\n";
                sql += "null as BookingDuration_ID,\n";
                sql += "null as Meeting_ID,\n";
                sql += "AntFlytt as NoOfMoves,\n";
                // Status is 4 for PID -9. Otherwise the flags form a bit sum (Uteblitt 1, Slettet
                // 2, Flyttet 4, FlyttetSelv 8): any sum that includes Slettet gives 3, any other
                // odd sum gives 2, and the rest give 1. Example: Uteblitt with Flyttet is 5,
                // giving 2; Slettet with Uteblitt is 3, giving 3.
                sql += "CASE WHEN PID = -9 THEN 4 ELSE Case ((Slettet * 2) + (Uteblitt * 1) + (Flyttet * 4) + (FlyttetSelv * 8))\n";
                sql += "\tWHEN 1 \tTHEN 2 /* Absentee */\n";
                sql += "\tWHEN 2\tTHEN 3 /* Canceled */\n";
                sql += "\tWHEN 3\tTHEN 3 /* Canceled */\n";
                sql += "\tWHEN 4\tTHEN 1 /* Moved Patient */\n";
                sql += "\tWHEN 5 \tTHEN 2 /* Absentee */\n";
                sql += "\tWHEN 6 \tTHEN 3 /* Canceled */\n";
                sql += "\tWHEN 7 \tTHEN 3 /* Canceled */\n";
                sql += "\tWHEN 8 \tTHEN 1 /* Moved Clinic */\n";
                sql += "\tWHEN 9 \tTHEN 2 /* Absentee */\n";
                sql += "\tWHEN 10 THEN 3 /* Canceled */\n";
                sql += "\tWHEN 11 THEN 3 /* Canceled */\n";
                sql += "\tWHEN 12 THEN 1 /* Moved Patient */\n";
                sql += "\tWHEN 13 THEN 2 /* Absentee */\n";
                sql += "\tWHEN 14 THEN 3 /* Canceled */\n";
                sql += "\tWHEN 15 THEN 3 /* Canceled */\n";
                sql += "\tELSE 1\n";
                sql += "END END as Status\n";

                sql += "from TimeAvtale,Resource\n";
                // Each appointment is joined to the resource whose name is the strConvertChair
                // text, a space and the chair number; appointments whose chair has no such
                // resource are dropped.
                sql += "WHERE ResourceName = '" + Resources.strConvertChair + " ' + Convert(varchar(3),TimeAvtale.Stol)\n";
                // Only rows with BID 0 and either a positive PID or PID -9 are converted; the
                // move-history query below repeats this filter.
                sql += "AND BID = 0 AND (PID > 0 or PID = -9) \n";
                // Precaution when dates exceeds max/min in MSSQL Server.
                sql += "AND Dato between '01/01/1901'  AND '01/01/2079' \n";

                // ADDED FOR chairs doubble launch.
                sql += "AND ID NOT IN (SELECT BaseBookingID FROM basebookingObject) \n";

                // Fetches the rows into a table named Booking; the NOT IN filter leaves out
                // appointments already in basebookingObject, so running the step again copies only
                // the rest.
                DataSet DsHistory = this.MSSQLDM.ExecuteSQLAdapter(sql, ref iReturn, ref strError, "Booking");

                // The whole conversion, including the commit, runs only when the fetch produced a
                // table named Booking.
                if (DsHistory.Tables.Contains("Booking"))
                {
                    // KeepIdentity writes each appointment ID as BaseBookingID instead of letting
                    // the server assign one, keeping the IDs that BookingObject, Period and
                    // BookingHistory use below.
                    using (SqlBulkCopy sbcHistory = new SqlBulkCopy(connection, SqlBulkCopyOptions.KeepIdentity, transaction))
                    {
                        // Destination.
                        sbcHistory.DestinationTableName = "BaseBookingObject";
                        // Mappings.
                        sbcHistory.ColumnMappings.Add("BookingID", "BaseBookingID");
                        sbcHistory.ColumnMappings.Add("Business_ID", "Business_ID");
                        sbcHistory.ColumnMappings.Add("BookingDuration_ID", "BookingDuration_ID");
                        sbcHistory.ColumnMappings.Add("Meeting_ID", "Meeting_ID");
                        sbcHistory.ColumnMappings.Add("BookingCategory_GUID", "BookingCategory_GUID");
                        sbcHistory.ColumnMappings.Add("RegByUser_ID", "RegByUser_ID");
                        sbcHistory.ColumnMappings.Add("RegDate", "RegDate");
                        sbcHistory.ColumnMappings.Add("RevDate", "RevDate");
                        sbcHistory.ColumnMappings.Add("Duration", "Duration");
                        sbcHistory.ColumnMappings.Add("AllDayEvent", "AllDayEvent");
                        sbcHistory.ColumnMappings.Add("IsRecurring", "IsRecurring");
                        sbcHistory.ColumnMappings.Add("[Description]", "[Description]");
                        sbcHistory.ColumnMappings.Add("BookingCode", "BookingCode");
                        sbcHistory.ColumnMappings.Add("Busy", "Busy");
                        sbcHistory.ColumnMappings.Add("Private", "Private");

                        sbcHistory.BatchSize = 1000;
                        // Only rows whose state is Unchanged are sent, in batches of 1000 within
                        // the shared transaction.
                        sbcHistory.WriteToServer(DsHistory.Tables["Booking"], DataRowState.Unchanged);
                    }

                    // The same rows are written a second time, to BookingObject with the same
                    // BookingID, after their base rows exist; BulkCopyTimeout 0 removes the time
                    // limit for this copy.
                    using (SqlBulkCopy sbcHistoryS = new SqlBulkCopy(connection, SqlBulkCopyOptions.Default, transaction))
                    {
                        // Destination and timeout.
                        sbcHistoryS.BulkCopyTimeout = 0;
                        sbcHistoryS.DestinationTableName = "BookingObject";
                        // Mappings.
                        sbcHistoryS.ColumnMappings.Add("BookingID", "BookingID");
                        sbcHistoryS.ColumnMappings.Add("OriginalBookingID", "OriginalBookingID");
                        sbcHistoryS.ColumnMappings.Add("Actor_ID", "Actor_ID");
                        sbcHistoryS.ColumnMappings.Add("RespEmployee_ID", "RespEmployee_ID");
                        sbcHistoryS.ColumnMappings.Add("Recall_GUID", "Recall_GUID");
                        sbcHistoryS.ColumnMappings.Add("RecallBatch_GUID", "RecallBatch_GUID");
                        sbcHistoryS.ColumnMappings.Add("Resource_ID", "Resource_ID");
                        sbcHistoryS.ColumnMappings.Add("[Start]", "[Start]");
                        sbcHistoryS.ColumnMappings.Add("[End]", "[End]");
                        sbcHistoryS.ColumnMappings.Add("SetToBeCalled", "SetToBeCalled");
                        sbcHistoryS.ColumnMappings.Add("Called", "Called");
                        sbcHistoryS.ColumnMappings.Add("AnnouncedDidNotTurnedUp", "AnnouncedDidNotTurnedUp");
                        sbcHistoryS.ColumnMappings.Add("[Status]", "[Status]");
                        sbcHistoryS.ColumnMappings.Add("QuickCallSystem", "QuickCallSystem");
                        sbcHistoryS.ColumnMappings.Add("PatientHasArrived", "PatientHasArrived");

                        sbcHistoryS.BatchSize = 1000;
                        sbcHistoryS.WriteToServer(DsHistory.Tables["Booking"], DataRowState.Unchanged);
                    }

                    // Bookings without marker lines, or with no description, get one Period
                    // covering the whole booking with Pride 1 and the responsible employee. A
                    // description counts as marked when it starts with ·, * or +, or when any line
                    // after a line feed does; those bookings are split below instead.
                    sql = "INSERT INTO [Period]( [Booking_ID], [Employee_ID], [PeriodStart], [PeriodEnd], [PeriodDuration], [Pride])\n";
                    sql += "Select \n";
                    sql += "BookingID,RespEmployee_ID,[Start] ,[End] ,Duration,1 as Pride\n";
                    sql += "From Booking WHERE (not Description like '%' + CHAR(10) + '·%'\n";
                    sql += "AND  not Description like '%' + CHAR(10) + '*%' AND  not Description like '%' + CHAR(10) + '+%' \n";
                    sql += "AND not Description like '·%'AND  not Description like '*%' AND  not Description like '+%') OR  Description is NULL \n";

                    SqlCommand running = new SqlCommand(sql, connection, transaction);

                    // CommandTimeout 0 removes the time limit for this set-based insert.
                    running.CommandTimeout = 0;
                    running.CommandType = System.Data.CommandType.Text;
                    running.ExecuteNonQuery();

                    // Errechnung und Eintragung Perioden

                    sql = "Select \n";
                    // Marked bookings are read through the transaction, so the rows just
                    // bulk-copied are visible; ordering by RespEmployee_ID lets the loop keep its
                    // step length while the employee stays the same.
                    sql += "BookingID,RespEmployee_ID,Start,[End],Duration, Description\n";
                    sql += "From Booking WHERE Description like '%' + CHAR(10) + '·%'\n";
                    sql += "OR  Description like '%' + CHAR(10) + '*%' OR Description like '%' + CHAR(10) + '+%'";
                    sql += " OR Description like '·%' OR Description like '*%' OR Description like '+%' ORDER BY RespEmployee_ID\n";

                    DataSet DsperiodSSS = this.MSSQLDM.ExecuteSQLAdapter(sql, ref iReturn, ref strError, "", connection, transaction);

                    // The marked bookings are expected under the default name Table; without it
                    // the splitting is skipped.
                    if (DsperiodSSS.Tables.Contains("Table"))
                    {
                        // Links each worker to its actor so the step length can follow the
                        // responsible employee; a TiMinuttersBok of 0 makes the loop use 15-minute
                        // steps.
                        sql = "select W.ID, W.TiMinuttersBok, E.ActorID from workertableold AS W LEFT  JOIN EmployeeActor AS E ON E.EmployeeLicenseID = W.ID";
                        DataSet DsWT = this.MSSQLDM.ExecuteSQLAdapter(sql, ref iReturn, ref strError);

                        // intAvg is the minutes added per marker line and intBid is the employee
                        // of the previous row; both carry over from row to row.
                        int intAvg = 10;
                        int intBid = 0;

                        foreach (DataRow drPeriod in DsperiodSSS.Tables["Table"].Rows)
                        {
                            // Ny BID. Finn timinutter pr bok for BID.
                            if (intBid != (int)drPeriod["RespEmployee_ID"])
                                intAvg = 10;

                            // When the employee changes, the step resets to 10, and it becomes 15
                            // if the matching actor's TiMinuttersBok is 0. A DBNull value or no
                            // matching actor leaves the current step as it is.
                            if (DsWT.Tables.Contains("Table"))
                            {
                                DataRow[] workertableRow = DsWT.Tables["Table"].Select("ActorID = " + drPeriod["RespEmployee_ID"]);
                                if (workertableRow.Length > 0)
                                {
                                    DataRow workertable = workertableRow[0];
                                    if (workertable["TiMinuttersBok"] != DBNull.Value && Convert.ToInt32(workertable["TiMinuttersBok"]) == 0)
                                        intAvg = 15;
                                }
                            }

                            intBid = (int)drPeriod["RespEmployee_ID"];

                            int intWDuration = 0;
                            int intTotDuration = 0;
                            string strPSign = "";
                            // The leading line feed makes the first line work like every other
                            // one: each line feed is followed by the sign that starts the next
                            // line.
                            string strPString = "\n" + drPeriod["Description"].ToString();

                            // Bestemmung der Timinutter wenn nicht 10 oder 15 min bok

                            Regex regex = new Regex("\n");
                            // intAntTiMin is the line feed count minus one. When it times 10 or
                            // times 15 equals Duration, that step overrides the employee default.
                            // Example: a three-line description gives three line feeds, so 2, and
                            // with Duration 30 this selects 15.
                            int intAntTiMin = regex.Matches(strPString).Count - 1;

                            if (intAntTiMin * 10 == (int)drPeriod["Duration"])
                                intAvg = 10;
                            else if (intAntTiMin * 15 == (int)drPeriod["Duration"])
                                intAvg = 15;

                            int intTot = 0;

                            // Each pass looks at the sign after the next line feed. Lines in a row
                            // with the same sign each add intAvg to the pending run, and a change
                            // of sign or the end of the text writes that run as one Period. The
                            // loop continues while text remains or a run is pending, so the last
                            // run is written too.
                            while (strPString.Length != 0 || intWDuration > 0)
                            {
                                // Stops once the accumulated minutes pass the booking's Duration,
                                // so extra description lines cannot push periods far beyond the
                                // booking; the pending period is still written below.
                                if (intTot > (int)drPeriod["Duration"])
                                    strPString = "";

                                int intPPos = strPString.IndexOf("\n", 0);
                                string NextSign = "";

                                // NextSign is the character after the line feed; when the line
                                // feed is the last character, the line feed itself is used, which
                                // matches no sign.
                                if (intPPos != -1)
                                    if (intPPos + 1 < strPString.Length)
                                        NextSign = strPString.Substring(intPPos + 1, 1);
                                    else
                                        NextSign = strPString.Substring(intPPos, 1);

                                // Example with step 10 and the lines +x, +y, *z: the first two
                                // passes add 20 under +. The third sees *, writes Start to
                                // Start+20 with Pride 3 and then adds 10. The fourth finds no line
                                // feed and writes Start+20 to Start+30 with Pride 4.
                                if (intPPos == -1 || (strPSign != "" && strPSign != NextSign))
                                {
                                    // n is Start plus the minutes of the runs already written, so
                                    // the runs follow each other without gaps.
                                    DateTime d = (DateTime)drPeriod["Start"];
                                    DateTime n = d.AddMinutes(intTotDuration);
                                    int nPride = 1;

                                    // Pride comes from the sign of the run being closed: a sign
                                    // whose Asc code is 183, or •, gives 2; + gives 3; * gives 4;
                                    // / or anything else gives 1.
                                    if (strPSign != "" && Functions.Asc(char.Parse(strPSign)) == 183)
                                        nPride = 2;
                                    else
                                        switch (strPSign)
                                        {
                                            case "/":
                                                nPride = 1;
                                                break;
                                            case "•":
                                                nPride = 2;
                                                break;
                                            case "+":
                                                nPride = 3;
                                                break;
                                            case "*":
                                                nPride = 4;
                                                break;
                                            default:
                                                nPride = 1;
                                                break;
                                        }

                                    sql = "INSERT INTO [Period]( [Booking_ID], [Employee_ID], [PeriodStart], [PeriodEnd], [PeriodDuration], [Pride])\n";

                                    // Only Pride 1 periods are tied to the responsible employee;
                                    // the others get a null Employee_ID.
                                    if (nPride == 1)
                                        sql += "VALUES( " + drPeriod["BookingID"] + ", " + Convert.ToString(intBid) + ", " + OPUS.General.Functions.GetSQLDateTime(n) + ", " + OPUS.General.Functions.GetSQLDateTime(n.AddMinutes(intWDuration));
                                    else
                                        sql += "VALUES( " + drPeriod["BookingID"] + ", null, " + OPUS.General.Functions.GetSQLDateTime(n) + ", " + OPUS.General.Functions.GetSQLDateTime(n.AddMinutes(intWDuration));

                                    sql += ", " + Convert.ToString(intWDuration) + ", " + Convert.ToString(nPride) + ")\n";

                                    SqlCommand running2 = new SqlCommand(sql, connection, transaction);

                                    running2.CommandTimeout = 0;
                                    running2.CommandType = System.Data.CommandType.Text;
                                    running2.ExecuteNonQuery();

                                    // The written run is added to the offset for the next run, and
                                    // the pending length starts again at zero.
                                    intTotDuration += intWDuration;
                                    intWDuration = 0;
                                }

                                // A recognised sign lengthens the current run by one step and
                                // counts toward intTot. Any other character clears NextSign, so
                                // that line starts no run and the next signed line begins a new
                                // one.
                                if (NextSign.Length != 0 && Functions.Asc(char.Parse(NextSign)) == 183)
                                {
                                    intWDuration += intAvg;
                                    intTot += intAvg;
                                }
                                else
                                {
                                    switch (NextSign)
                                    {
                                        case "/":
                                            intWDuration += intAvg;
                                            intTot += intAvg;
                                            break;
                                        case "•":
                                            intWDuration += intAvg;
                                            intTot += intAvg;
                                            break;
                                        case "+":
                                            intWDuration += intAvg;
                                            intTot += intAvg;
                                            break;
                                        case "*":
                                            intWDuration += intAvg;
                                            intTot += intAvg;
                                            break;
                                        default:
                                            NextSign = "";
                                            break;
                                    }
                                }

                                strPSign = NextSign;

                                // Remove drops the line feed and the sign after it, which leaves
                                // the rest of that line in front of the next line feed. When the
                                // line feed is the last character, or no line feed remains, the
                                // text is emptied so the loop can end.
                                if (intPPos != -1)
                                    if (intPPos + 1 < strPString.Length)
                                        strPString = strPString.Remove(intPPos, 2);
                                    else
                                        strPString = "";
                                else
                                    strPString = "";
                            }
                        }
                    }

                    // Reads the appointments in the converted scope that have a move count, to
                    // write one BookingHistory row per recorded move.
                    sql = "SELECT * FROM TimeAvtale WHERE NOT AntFlytt IS NULL";
                    // ADDED FOR chairs, temporary solution, remove all time bookings without BID or PID
                    sql += " AND BID = 0 AND (PID > 0 or PID = -9) \n";

                    DataSet dtstmp = this.MSSQLDM.ExecuteSQLAdapter(sql, ref iReturn, ref strError);

                    if (dtstmp.Tables.Contains("Table"))
                    {
                        foreach (DataRow drMoves in dtstmp.Tables["Table"].Rows)
                        {
                            int ParentIdCode = (int)drMoves["ID"];
                            // Unboxing needs AntFlytt stored as a 16-bit integer and
                            // FlyttetFraDato as a date; a failing cast throws and rolls back the
                            // whole conversion.
                            short Moves = (short)drMoves["AntFlytt"];
                            DateTime CreationDate = (DateTime)drMoves["FlyttetFraDato"];

                            // OnPatientsDemand:
                            // ORACLE Vals.: 0 = False, 1 = True.
                            // MS-SQL Vals.: 0 = False, 1 = True.
                            short nOnDemand = 0;

                            // A set FlyttetSelv gives OnPatientsDemand 1 for every move of this
                            // appointment; otherwise it stays 0.
                            if ((bool)drMoves["FlyttetSelv"])
                                nOnDemand = 1;

                            if (Moves != 0)
                            {
                                // Writes AntFlytt identical rows, each with the appointment ID as
                                // original, new and old booking, the FlyttetFraDato date and Type
                                // 1. The if exists guard skips appointments that never reached
                                // BaseBookingObject, such as those dropped by the chair join or
                                // the date window. AntFlytt 3 gives three rows; 0 or a negative
                                // count gives none.
                                for (int i = 1; i <= Moves; i++)
                                {
                                    sql = "if exists (select BaseBookingID FROM BaseBookingObject WHERE BaseBookingID = " + ParentIdCode + ") begin INSERT INTO [BookingHistory]( [OriginalBooking_ID], [NewBooking_ID], [OldBooking_ID],  [User_ID], [Date], [OnPatientsDemand], [Type])\n";
                                    sql += "VALUES( \n";
                                    sql += "" + ParentIdCode + ", " + ParentIdCode +
                                        ", " + ParentIdCode + ", null," +
                                        OPUS.General.Functions.GetSQLDate(CreationDate) + ", " +
                                        Convert.ToString(nOnDemand) +
                                        ", 1) END";

                                    SqlCommand runningHistory = new SqlCommand(sql, connection, transaction);
                                    runningHistory.CommandTimeout = 0;
                                    runningHistory.CommandType = System.Data.CommandType.Text;
                                    runningHistory.ExecuteNonQuery();
                                }
                            }
                        }
                    }

                    // Copies the distinct Period rows to a temporary table, empties Period and
                    // inserts them back, so rows that match in every copied column are kept once;
                    // this covers the whole Period table, not only the rows from this step.
                    SqlCommand runningSS = new SqlCommand("select distinct Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride  INTO #TEMPPeriod FROM Period\n" +
                        "DELETE FROM Period\n" +
                        "INSERT INTO Period (Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride) SELECT Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride FROM #TEMPPeriod\n" +
                        "DROP TABLE #TEMPPeriod\n", connection, transaction);
                    runningSS.CommandTimeout = 0;
                    runningSS.CommandType = System.Data.CommandType.Text;
                    runningSS.ExecuteNonQuery();

                    // Commits only after every step has succeeded; an exception anywhere before
                    // this rolls everything back in the catch and is thrown again to the caller.
                    transaction.Commit();
                }
            }
            catch (Exception e)
            {
                transaction.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Just removes chair 1 from database.
        /// </summary>
        /// <remarks>DATABATAE UPGRADE ROUTINE</remarks>
        [OpusDB("Convert7043RemoveStol1", 7043, OpusAppVer.Opus70)]
        public void Convert7043RemoveStol1()
        {
            // Runs four statements through MSSQLDM outside any transaction, and their return codes
            // are not checked. Links to resource 1 go first so the TOP 1 lookups cannot pick it
            // again. PlannerNote and WorkPeriod rows then move to a remaining linked resource of
            // their employee, or to NULL if there is none, and only then is resource 1 deleted.
            string strSql = "";
            int iReturn = 0;
            string strError = "";

            strSql = "DELETE lnkEmployeeResource WHERE Resource_ID = 1";
            this.MSSQLDM.ExecuteSQL(strSql, ref iReturn, ref strError);

            strSql = "UPDATE PlannerNote SET Resource_ID = (SELECT TOP 1 Resource_ID FROM lnkEmployeeResource WHERE PlannerNote.Employee_ID = lnkEmployeeResource.Employee_ID) WHERE Resource_ID = 1";
            this.MSSQLDM.ExecuteSQL(strSql, ref iReturn, ref strError);

            strSql = "UPDATE WorkPeriod SET Resource_ID = (SELECT TOP 1 Resource_ID FROM lnkEmployeeResource WHERE WorkPeriod.Employee_ID = lnkEmployeeResource.Employee_ID) WHERE Resource_ID = 1";
            this.MSSQLDM.ExecuteSQL(strSql, ref iReturn, ref strError);

            strSql = "DELETE FROM Resource WHERE ResourceID = 1";
            this.MSSQLDM.ExecuteSQL(strSql, ref iReturn, ref strError);
        }

        /// <summary>
        /// Update BBS wrapper path in PayTerminalPhysical
        /// </summary>
        /// <remarks>DATABATAE UPGRADE ROUTINE</remarks>
        [OpusDB("Convert7050UpdateBBSWrapperPath", 7050, OpusAppVer.Opus70)]
        public void Convert7050UpdateBBSWrapperPath()
        {
            string strSql = "";
            int iReturn = 0;
            string strError = "";

            // Replaces every occurrence of 6.2 No in WrapperPathName with Common; paths without
            // that text stay as they are, and NULL paths are skipped.
            strSql = "UPDATE PayTerminalPhysical SET WrapperPathName = REPLACE(WrapperPathName, '6.2 No', 'Common') WHERE NOT WrapperPathName IS NULL";
            this.MSSQLDM.ExecuteSQL(strSql, ref iReturn, ref strError);
        }

        #region XKASSADAGBOK

        /// <summary>
        /// Reads Server and Database from the current user's registry key into the ref arguments
        /// and returns true when the key exists. If the key is missing, the arguments keep their
        /// incoming values and the result is false. Any exception, such as a null server name
        /// reaching IndexOf, also returns false.
        /// </summary>
        private bool KassadagbokGetRegistrySettings(ref string strEvlevanServerName, ref string strEvlevanDBName)
        {
            try
            {
                bool bRetVal = false;

                //Get database log in.
                RegistryKey rkTemp = Registry.CurrentUser.OpenSubKey(@"Software\VB and VBA Program Settings\EVLEVAN\Database", false);

                if (rkTemp != null)
                {
                    strEvlevanServerName = (string)rkTemp.GetValue("Server");
                    strEvlevanDBName = (string)rkTemp.GetValue("Database");
                    bRetVal = true;
                }

                if (strEvlevanServerName.IndexOf("\\") != -1)
                    if (strEvlevanServerName.IndexOf("\\") == -1)
                        strEvlevanServerName = strEvlevanServerName.Replace("\\", "\\\\");

                return bRetVal;
            }

            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Builds SQL Server authentication settings for the given server and database from the
        /// user name and password of a new LoginInfo; PersistSecurityInfo keeps the password in the
        /// connection string after the connection opens. Any exception returns an empty builder
        /// instead.
        /// </summary>
        private SqlConnectionStringBuilder KassadagbokSetLogin(string strEvlevanServerName, string strEvlevanDBName)
        {
            try
            {
                //Get database log in.
                LoginInfo        oLoginInfo    = new LoginInfo();
                SqlConnectionStringBuilder       csbTemp = new SqlConnectionStringBuilder();

                csbTemp.DataSource = strEvlevanServerName;
                csbTemp.InitialCatalog = strEvlevanDBName;
                csbTemp.UserID = oLoginInfo.DbUserName;
                csbTemp.Password = oLoginInfo.DbPassword;
                csbTemp.IntegratedSecurity = false;
                csbTemp.PersistSecurityInfo = true;

                csbTemp.Pooling = true;

                return csbTemp;
            }
            catch (Exception)
            {
                return new SqlConnectionStringBuilder();
            }
        }

        /// <summary>
        /// Reads the five source tables in one batch, each result set becoming one table, and then
        /// closes the connection. A connection that is not open gives an empty DataSet, and a
        /// SqlException is swallowed, which can leave fewer tables.
        /// </summary>
        private DataSet GetDataFromKassadagbokDB(SqlConnection sqlConnTemp, string strEvlevanDBName)
        {
            DataSet dsTemp = new DataSet();

            if (sqlConnTemp.State == ConnectionState.Open)
            {
                //Run batch with 5 queries.  
                SqlDataAdapter sqlDaTemp = new SqlDataAdapter();
                // The database name is bracket-quoted because it is joined into the batch text.
                string strDbName = QuoteDatabaseName(strEvlevanDBName);
                string strSql = "SELECT * FROM " + strDbName + ".dbo.Ansvar\n";
                strSql += "Select * FROM " + strDbName + ".dbo.CashBalance\n";
                strSql += "Select * FROM " + strDbName + ".dbo.Konto\n";
                strSql += "Select * FROM " + strDbName + ".dbo.Saldo\n";
                strSql += "Select * FROM " + strDbName + ".dbo.TransReg order by transid\n";
                sqlDaTemp.SelectCommand = new SqlCommand(strSql, sqlConnTemp);
                sqlDaTemp.SelectCommand.CommandType = CommandType.Text;
                sqlDaTemp.SelectCommand.CommandTimeout = 120;

                try
                {
                    sqlDaTemp.Fill(dsTemp);
                }
                catch (SqlException ex)
                {
                    int err = ex.Number;
                    string errDesc = ex.Message;

                    sqlConnTemp.Close();
                }
                sqlConnTemp.Close();
            }

            //Ensure there are 5 tables in the dataset.
            if (dsTemp.Tables.Count == 5)
            {
                // The names are set only when all five result sets arrived; otherwise the tables
                // keep the adapter's default names, so callers must check for the named tables.
                dsTemp.Tables[0].TableName = "Ansvar";
                dsTemp.Tables[1].TableName = "CashBalance";
                dsTemp.Tables[2].TableName = "Konto";
                dsTemp.Tables[3].TableName = "Saldo";
                dsTemp.Tables[4].TableName = "TransReg";
            }

            return dsTemp;
        }

        /// <summary>
        /// Wraps the name in brackets and doubles each ] so it stays one identifier; null becomes
        /// []. Example: My]Db gives [My]]Db].
        /// </summary>
        private static string QuoteDatabaseName(string strName)
        {
            return "[" + (strName ?? "").Replace("]", "]]") + "]";
        }

        #endregion
    }
}
