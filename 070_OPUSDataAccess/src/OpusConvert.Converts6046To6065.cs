/*
 * Runs a series of numbered data conversions that move rows from older tables into newer ones:
 * treatment event values, a per-company setting, booking categories, bookings with their periods
 * and move history, non-patient scheduled time, and predefined booking texts. Most steps build SQL
 * text by concatenation and run it in one of two ways: on a dedicated SqlConnection inside one
 * transaction, or through the MSSQLDM helper, which gets a transaction argument in only one call
 * here. The booking conversions bulk-copy each selected row into BaseBookingObject and then
 * BookingObject under the same id. They then derive Period rows by reading back Booking inside
 * that same open transaction. Each method carries an OpusDB attribute whose name and number match
 * the method's own name.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using System.Xml;
using OPUS.DataAccess.Properties;
using System.Xml.Schema;
using System.Text.RegularExpressions;

namespace OPUS.DataAccess
{
    internal partial class OpusConvert
    {
        /// <summary>
        /// Sets Eventvalue on treatment rows with four updates that share one connection and one
        /// transaction, so either all four take effect or, on any exception, none do. The three
        /// updates for TreatmentCode_ID 25500 run in this order, so a row whose Text matches more
        /// than one pattern keeps the value of the last matching update. For example, Text
        /// containing both OPG and BW is set to 8 and then to 32.
        /// </summary>
        [OpusDB("Convert6046_JrPreDefToEvents", 6046, OpusAppVer.Opus51, 45)]
        public void Convert6046_JrPreDefToEvents()
        {
            SqlTransaction SqlTrans;
            // The connection is opened here and a local transaction is begun on it. Every command
            // below must be given SqlTrans, because ADO.NET refuses to run a command on a
            // connection with a pending local transaction unless the command is enlisted in it.
            var Dbcon = new SqlConnection(LoginInfo.ConnectionString);
            Dbcon.Open();
            SqlTrans = Dbcon.BeginTransaction();
            try
            {

                string strSQLCmd = "Update treatment Set Eventvalue = 3 where TreatmentCode_ID = 24000";
                // CommandTimeout 0 removes the time limit. The same command object is reused for
                // the later updates by swapping CommandText, so they keep this connection and
                // transaction.
                var Dbcmd = new SqlCommand(strSQLCmd, Dbcon, SqlTrans)
                {
                    CommandTimeout = 0,
                    CommandType = CommandType.Text
                };
                Dbcmd.ExecuteNonQuery();
                strSQLCmd = "Update treatment Set Eventvalue = 8 where TreatmentCode_ID = 25500 AND Text like '%OPG%'";
                Dbcmd.CommandText = strSQLCmd;
                Dbcmd.ExecuteNonQuery();
                strSQLCmd = "Update treatment Set Eventvalue = 32 where TreatmentCode_ID = 25500 AND Text like '%BW%'";
                Dbcmd.CommandText = strSQLCmd;
                Dbcmd.ExecuteNonQuery();
                // The pattern is built from a localized resource string by plain concatenation, so
                // whatever that string holds becomes part of the LIKE pattern unchanged.
                strSQLCmd = "Update treatment Set Eventvalue = 16 where TreatmentCode_ID = 25500 AND Text like '%" + Resources.strCEPH + "%'";
                Dbcmd.CommandText = strSQLCmd;
                Dbcmd.ExecuteNonQuery();
           
                SqlTrans.Commit();
            }
            catch (Exception exc)
            {
                // Undoes every update already run in this method before the exception is passed
                // back to the caller.
                SqlTrans.Rollback();
                throw exc;
            }


        }


        /// <summary>
        /// Copies SisteOvfID from CompanyTableOld into a text setting with id 157 for each
        /// MainActor whose ActorID equals the company's IDARKIV. The query leaves out rows with a
        /// NULL SisteOvfID, so no setting is written for them. No transaction is opened here; each
        /// row is saved by its own SaveRegSetting call.
        /// </summary>
        [OpusDB("Convert6051_CompanySistaOvfID", 6051, OpusAppVer.Opus51, 51)]
        public void Convert6051_CompanySistaOvfID()
        {
            var strSQLCmd = "";
            var intRecordsAffected = 0;
            var strMessage = "";
            strSQLCmd = "Select ID,ActorID,SisteOvfID \n";
            // The comma join with the equality in WHERE behaves as an inner join, so companies
            // with no matching MainActor produce no row.
            strSQLCmd += "From CompanyTableOld as CTO, MainActor\n";
            strSQLCmd += "WHERE\n";
            strSQLCmd += "MainActor.ActorID = CTO.IDARKIV AND not SisteOvfID is null";
            var dsCompany = MSSQLDM.ExecuteSQLAdapter(strSQLCmd, ref intRecordsAffected, ref strMessage);
            // If the helper returns no table named "Table", the loop is skipped and nothing is
            // saved.
            if (dsCompany.Tables.Contains("Table"))
            {
                foreach (DataRow drCompany in dsCompany.Tables["Table"].Rows)
                {
                    // A new SettingModifier is created for every row and carries this object's
                    // LoginInfo.
                    var sm = new SettingModifier() { LoginInfo = LoginInfo };
                    // ActorID goes through Convert.ToInt32, and SisteOvfID is stored as its
                    // ToString text under SettingType.Text.
                    sm.SaveRegSetting(Convert.ToInt32(drCompany["ActorID"]), 157, SettingType.Text, drCompany["SisteOvfID"].ToString());
                }
            }
        }

        /// <summary>
        /// Delegates the whole step to Supply, which is built with the culture from MSSQLDM's login
        /// info and is also given this object's LoginInfo.
        /// </summary>
        [OpusDB("Convert6060_BookingCategory", 6060, OpusAppVer.Opus51)]
        public void Convert6060_BookingCategory()
        {
			var Supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = LoginInfo };
			// Create category of all predef booking texts
			Supply.SpecialFunctionUpdateBookingCategory();
		}

        /// <summary>
        /// Moves TimeAvtale rows into BaseBookingObject and BookingObject in ID ranges of 50,000.
        /// For each range it then writes Period rows and BookingHistory rows, all in one
        /// transaction on a dedicated connection. Source rows are read through MSSQLDM without the
        /// transaction. Booking is read back with Dbcon and SqlTrans so that the rows just
        /// bulk-copied are visible. After the last range, exact duplicate Period rows are collapsed
        /// before the commit, and any exception rolls back every range.
        /// </summary>
        [OpusDB("Convert6061_TimeavtaleToBooking", 6061, OpusAppVer.Opus51, 61)]
        public void Convert6061_TimeavtaleToBooking()
        {
            SqlTransaction SqlTrans;
            var Dbcon = new SqlConnection(LoginInfo.ConnectionString);
            Dbcon.Open();
            SqlTrans = Dbcon.BeginTransaction();
            // With 100 chunks of this size the loop covers IDs 1 through 5,000,000. For example,
            // chunk 2 selects IDs 100001 to 150000.
            int intChuncksize = 50000;
            string strSQLCmd = "";
            
            try
            {
                // The loop ends after chunk 99, or earlier when a range returns no qualifying
                // rows.
                for (int chunk = 0; chunk < 100; chunk++)
                {

                    strSQLCmd = "";
                    int intRecordsAffected = 0;
                    string strMessage = "";
                    strSQLCmd += "Select \n";
                    strSQLCmd += "ID as BookingID,\n";
                    strSQLCmd += "dbo.GetNewBID(BID) as RespEmployee_ID,\n";
                    strSQLCmd += "PID as Actor_ID,\n";
                    // When the booking's own RID translates to NULL, Business_ID falls back to the
                    // translated RID of the first workertableold row whose ID equals the booking's
                    // BID.
                    strSQLCmd += "ISNULL(dbo.GetNewRID(RID), dbo.GetNewRID((select top 1 RID from workertableold WHERE ID = BID))) as Business_ID,\n";
                    // OriginalBookingID points back to the booking's own ID only when AntFlytt is
                    // above zero; otherwise it stays NULL.
                    strSQLCmd += "CASE WHEN AntFlytt > 0 THEN ID ELSE NULL END as OriginalBookingID,\n";
              
                    // RegDate falls back to Dato when REGDATO is NULL.
                    strSQLCmd += "ISNULL (REGDATO , DATO ) as RegDate,\n";
                    strSQLCmd += "Dato as Start,\n";
                    // Oppgave is cut to 300 characters here. The period parser further down reads
                    // this text for its marks.
                    strSQLCmd += "Convert(varchar(300),Oppgave) as Description,\n";
                    strSQLCmd += "Varighet as Duration,\n";
                    // End is Start plus Varighet minutes; for example, a 09:00 start with Varighet
                    // 30 gives 09:30.
                    strSQLCmd += "DATEADD (n , Varighet, Dato ) as [END],\n";
                    strSQLCmd += "ResourceID as Resource_ID,\n";
                    strSQLCmd += "0 as QuickCallSystem,\n";
                    strSQLCmd += "null as PatientHasArrived,\n";
                    strSQLCmd += "VarsletIkkeMott as AnnouncedDidNotTurnedUp,\n";
                    strSQLCmd += "Innkalles as SetToBeCalled,\n";
                    strSQLCmd += "Innkalt as Called,\n";
                    strSQLCmd += "null as RecallBatch_GUID,\n";
                    strSQLCmd += "null as Recall_GUID,\n";
                    strSQLCmd += "0 as Private,\n";
                    strSQLCmd += "1 as Busy,\n";
                    strSQLCmd += "null as BookingCode,\n";
                    strSQLCmd += "0 as IsRecurring,\n";
                    strSQLCmd += "0 as AllDayEvent,\n";
                    strSQLCmd += "getDate() as RevDate,\n";
                    strSQLCmd += "null as BookingCategory_GUID,\n";
                    strSQLCmd += "null as RegByUser_ID,\n";
                    strSQLCmd += "null as BookingDuration_ID,\n";
                    strSQLCmd += "null as Meeting_ID,\n";
                    strSQLCmd += "AntFlytt as NoOfMoves,\n";
                    // PID -9 yields 4 whatever the flags are. Otherwise the four flags form a sum
                    // from 0 to 15 with weights 2, 1, 4 and 8. For example, Slettet and Flyttet
                    // set gives 2 + 4 = 6, which maps to 3. Flyttet alone gives 4, which maps to
                    // 1. No flags gives 0, which falls to ELSE 1.
                    strSQLCmd += "CASE WHEN PID = -9 THEN 4 ELSE Case ((Slettet * 2) + (Uteblitt * 1) + (Flyttet * 4) + (FlyttetSelv * 8))\n";
                    strSQLCmd += "\tWHEN 1 \tTHEN 2 /* Absentee */\n";
                    strSQLCmd += "\tWHEN 2\tTHEN 3 /* Canceled */\n";
                    strSQLCmd += "\tWHEN 3\tTHEN 3 /* Canceled */\n";
                    strSQLCmd += "\tWHEN 4\tTHEN 1 /* Moved Patient */\n";
                    strSQLCmd += "\tWHEN 5 \tTHEN 2 /* Absentee */\n";
                    strSQLCmd += "\tWHEN 6 \tTHEN 3 /* Canceled */\n";
                    strSQLCmd += "\tWHEN 7 \tTHEN 3 /* Canceled */\n";
                    strSQLCmd += "\tWHEN 8 \tTHEN 1 /* Moved Clinic */\n";
                    strSQLCmd += "\tWHEN 9 \tTHEN 2 /* Absentee */\n";
                    strSQLCmd += "\tWHEN 10 THEN 3 /* Canceled */\n";
                    strSQLCmd += "\tWHEN 11 THEN 3 /* Canceled */\n";
                    strSQLCmd += "\tWHEN 12 THEN 1 /* Moved Patient */\n";
                    strSQLCmd += "\tWHEN 13 THEN 2 /* Absentee */\n";
                    strSQLCmd += "\tWHEN 14 THEN 3 /* Canceled */\n";
                    strSQLCmd += "\tWHEN 15 THEN 3 /* Canceled */\n";
                    strSQLCmd += "\tELSE 1\n";
                    strSQLCmd += "END END as Status\n";
                    strSQLCmd += "from TimeAvtale,Resource\n";
                    // A booking joins only the Resource whose name is the resource string, a
                    // space, and the chair number (up to three digits); that match supplies
                    // ResourceID. Rows with no matching resource are dropped.
                    strSQLCmd += "WHERE ResourceName = '" + Resources.strConvertChair + " ' + Convert(varchar(3),TimeAvtale.Stol)\n";
                    strSQLCmd += "AND BID > 0 and not BID is null AND (PID > 0 or PID = -9) \n"; //Bookinger for eksterne må filtreres ut
                    // BID must also appear as an EmployeeLicenseID in EmployeeActor, or the row is
                    // left out.
                    strSQLCmd += "AND BID IN (SELECT EmployeeLicenseID from EmployeeActor) \n";
                    // Rows whose Dato falls outside the two literal bounds are excluded.
                    strSQLCmd += "AND Dato between '01/01/1901'  AND '01/01/2079'\n";
                    // Limits the read to this chunk's range; chunk 0 reads IDs 1 to 50000.
                    strSQLCmd += "AND ID Between " + (chunk * intChuncksize + 1) + " AND " + ((chunk + 1) * intChuncksize) + "\n";

                    // The result table is named "Booking", and both the checks below and both bulk
                    // copies read it by that name.
                    DataSet dsBookingInfo = MSSQLDM.ExecuteSQLAdapter(strSQLCmd, ref intRecordsAffected, ref strMessage, "Booking");
                    if (dsBookingInfo.Tables.Contains("Booking"))
                    {
                        if (dsBookingInfo.Tables["Booking"].Rows.Count == 0)
                        {
                            // Setting chunk to 100 fails the loop test, so processing stops at the
                            // first range with no qualifying rows and any later range is not read.
                            chunk = 100;
                        }
                        else
                        {
                            // KeepIdentity writes BookingID into BaseBookingID as given instead of
                            // letting the server assign values. The ids therefore equal the source
                            // IDs and match the BookingObject rows copied next, and the copy runs
                            // on Dbcon inside SqlTrans.
                            var bc1 = new SqlBulkCopy(Dbcon, SqlBulkCopyOptions.KeepIdentity, SqlTrans);
                            bc1.DestinationTableName = "BaseBookingObject";
                            bc1.ColumnMappings.Add("BookingID", "BaseBookingID");
                            bc1.ColumnMappings.Add("Business_ID", "Business_ID");
                            bc1.ColumnMappings.Add("BookingDuration_ID", "BookingDuration_ID");
                            bc1.ColumnMappings.Add("Meeting_ID", "Meeting_ID");
                            bc1.ColumnMappings.Add("BookingCategory_GUID", "BookingCategory_GUID");
                            bc1.ColumnMappings.Add("RegByUser_ID", "RegByUser_ID");
                            bc1.ColumnMappings.Add("RegDate", "RegDate");
                            bc1.ColumnMappings.Add("RevDate", "RevDate");
                            bc1.ColumnMappings.Add("Duration", "Duration");
                            bc1.ColumnMappings.Add("AllDayEvent", "AllDayEvent");
                            bc1.ColumnMappings.Add("IsRecurring", "IsRecurring");
                            bc1.ColumnMappings.Add("[Description]", "[Description]");
                            bc1.ColumnMappings.Add("BookingCode", "BookingCode");
                            bc1.ColumnMappings.Add("Busy", "Busy");
                            bc1.ColumnMappings.Add("Private", "Private");
                            // Rows go to the server 1000 at a time. This copy sets no
                            // BulkCopyTimeout, so it keeps the SqlBulkCopy default, unlike the
                            // second copy.
                            bc1.BatchSize = 1000;
                            // Only rows whose DataRowState is Unchanged are copied.
                            bc1.WriteToServer(dsBookingInfo.Tables["Booking"], DataRowState.Unchanged);

                            // A second copy of the same DataTable fills BookingObject with the
                            // booking-specific columns. It runs after BaseBookingObject already
                            // holds rows with the same ids.
                            var bc = new SqlBulkCopy(Dbcon, SqlBulkCopyOptions.Default, SqlTrans);
                            bc.BulkCopyTimeout = 0;
                            bc.DestinationTableName = "BookingObject";
                            bc.ColumnMappings.Add("BookingID", "BookingID");
                            bc.ColumnMappings.Add("OriginalBookingID", "OriginalBookingID");
                            bc.ColumnMappings.Add("Actor_ID", "Actor_ID");
                            bc.ColumnMappings.Add("RespEmployee_ID", "RespEmployee_ID");
                            bc.ColumnMappings.Add("Recall_GUID", "Recall_GUID");
                            bc.ColumnMappings.Add("RecallBatch_GUID", "RecallBatch_GUID");
                            bc.ColumnMappings.Add("Resource_ID", "Resource_ID");
                            bc.ColumnMappings.Add("[Start]", "[Start]");
                            bc.ColumnMappings.Add("[End]", "[End]");
                            bc.ColumnMappings.Add("SetToBeCalled", "SetToBeCalled");
                            bc.ColumnMappings.Add("Called", "Called");
                            bc.ColumnMappings.Add("AnnouncedDidNotTurnedUp", "AnnouncedDidNotTurnedUp");
                            bc.ColumnMappings.Add("[Status]", "[Status]");
                            bc.ColumnMappings.Add("QuickCallSystem", "QuickCallSystem");
                            bc.ColumnMappings.Add("PatientHasArrived", "PatientHasArrived");

                            bc.BatchSize = 1000;
                            bc.WriteToServer(dsBookingInfo.Tables["Booking"], DataRowState.Unchanged);

                            //EMPTY Full Day
                            strSQLCmd = "INSERT INTO [Period]( [Booking_ID], [Employee_ID], [PeriodStart], [PeriodEnd], [PeriodDuration], [Pride])\n";
                            // Bookings whose Description is NULL, or has none of the marks ·, * or
                            // + at its start or right after a line feed, get one Period with Pride
                            // 1 and the responsible employee. That Period spans Start to End for
                            // the full Duration. A description marked only with "/" lands here as
                            // well.
                            strSQLCmd += "Select \n";
                            strSQLCmd += "BookingID,RespEmployee_ID,[Start] ,[End] ,Duration,1 as Pride\n";
                            strSQLCmd += "From Booking WHERE ((not Description like '%' + CHAR(10) + '·%'\n";
                            strSQLCmd += "AND  not Description like '%' + CHAR(10) + '*%' AND  not Description like '%' + CHAR(10) + '+%' \n";
                            strSQLCmd += "AND not Description like '·%'AND  not Description like '*%' AND  not Description like '+%') OR  Description is NULL) \n";
                            // BookingID equals the source ID, so this range matches the chunk's ID
                            // range exactly.
                            strSQLCmd += "AND BookingID Between " + (chunk * intChuncksize + 1) + " AND " + ((chunk + 1) * intChuncksize) + "\n";

                            var dbPeriodUpdate = new SqlCommand(strSQLCmd, Dbcon, SqlTrans)
                            {
                                CommandTimeout = 0,
                                CommandType = CommandType.Text
                            };
                            dbPeriodUpdate.ExecuteNonQuery();

                            //Handle description
                            strSQLCmd = "Select \n";
                            // This selects the complement of the insert above: bookings with a ·,
                            // * or + mark at the start or after a line feed. The ORDER BY
                            // RespEmployee_ID groups rows by employee, which the slot-length reset
                            // further down depends on.
                            strSQLCmd += "BookingID,RespEmployee_ID,Start,[End],Duration, Description\n";
                            strSQLCmd += "From Booking WHERE (Description like '%' + CHAR(10) + '·%'\n";
                            strSQLCmd += "OR  Description like '%' + CHAR(10) + '*%' OR Description like '%' + CHAR(10) + '+%'";
                            strSQLCmd += " OR Description like '·%' OR Description like '*%' OR Description like '+%') \n";
                            strSQLCmd += " AND BookingID Between " + (chunk * intChuncksize + 1) + " AND " + ((chunk + 1) * intChuncksize) + " ORDER BY RespEmployee_ID \n";

                            // Dbcon and SqlTrans are passed so the query can see the rows
                            // bulk-copied earlier in this still uncommitted transaction.
                            var dsBooking = MSSQLDM.ExecuteSQLAdapter(strSQLCmd, ref intRecordsAffected, ref strMessage, "", Dbcon, SqlTrans);

                            if (dsBooking.Tables.Contains("Table"))
                            {
                                // Loads every worker together with the ActorID of its
                                // EmployeeActor row; the LEFT JOIN gives NULL when there is none.
                                // The list is reloaded for each chunk that has marked bookings.
                                strSQLCmd = "select W.ID, W.TiMinuttersBok, E.ActorID from workertableold AS W LEFT  JOIN EmployeeActor AS E ON E.EmployeeLicenseID = W.ID";
                                var dsEmployee = MSSQLDM.ExecuteSQLAdapter(strSQLCmd, ref intRecordsAffected, ref strMessage);
                                // Slot length in minutes for one mark. It starts at 10 and carries
                                // over between consecutive rows of the same employee.
                                var intMinutesPerPeriod = 10;
                                var intLastEMployeeID = 0;
                                foreach (DataRow row in dsBooking.Tables["Table"].Rows)
                                {
                                    // A change of employee resets the slot length to 10 before
                                    // that employee's own setting is checked.
                                    if (intLastEMployeeID != (int)row["RespEmployee_ID"])
                                    {
                                        intMinutesPerPeriod = 10;
                                    }
                                    if (dsEmployee.Tables.Contains("Table"))
                                    {
                                        // Looks up the worker whose ActorID equals
                                        // RespEmployee_ID. If the first match has TiMinuttersBok
                                        // equal to 0, slots become 15 minutes; NULL or any other
                                        // value keeps the current length.
                                        DataRow[] drResult = dsEmployee.Tables["Table"].Select("ActorID = " + row["RespEmployee_ID"]);
                                        if (drResult.Length > 0)
                                        {
                                            DataRow dr = drResult[0];
                                            if (dr["TiMinuttersBok"] != DBNull.Value && Convert.ToInt32(dr["TiMinuttersBok"]) == 0)
                                            {
                                                intMinutesPerPeriod = 15;
                                            }
                                        }
                                    }

                                    intLastEMployeeID = (int)row["RespEmployee_ID"];
                                    var intPeriodDuration = 0;
                                    var intCurrentTotalPeriodDuration = 0;
                                    var strState = "";
                                    // Prepending a line feed lets a mark at position 0 of
                                    // Description be read the same way as marks that follow later
                                    // line feeds.
                                    var strPeriodCode = "\n" + row["Description"];
                                    Regex r1 = new Regex("\n");
                                    // The count equals the number of line feeds in the original
                                    // Description. For example, "·\n·\n+" gives 3 matches in
                                    // strPeriodCode, so 2.
                                    var intNOOFPeriodsInDescription = r1.Matches(strPeriodCode).Count-1;
                                    // A slot length that fits Duration exactly overrides the
                                    // employee setting. With 2 line feeds, Duration 20 gives 10
                                    // and Duration 30 gives 15; any other Duration keeps the
                                    // current length.
                                    if ((intNOOFPeriodsInDescription* 10) == (int)row["Duration"])
                                    {
                                        intMinutesPerPeriod = 10;
                                    }
                                    else if ((intNOOFPeriodsInDescription * 15) == (int)row["Duration"])
                                    {
                                        intMinutesPerPeriod = 15;
                                    }
                                    // Total minutes of all marks read so far, compared with
                                    // Duration to decide when to stop reading.
                                    var intCurrentTotalDuration = 0;
                                    // Each pass consumes one newline and the mark character that
                                    // follows it. The loop ends when the text is used up or the
                                    // added slots exceed the booking's Duration, once any pending
                                    // period is written.
                                    while (intPeriodDuration > 0 || (strPeriodCode.Length != 0 && intCurrentTotalDuration <= (int)row["Duration"]))
                                    {
                                        // Once the marks read exceed Duration, -1 forces any
                                        // pending period to be written and the rest of the text to
                                        // be dropped.
                                        var intPauseMarkOccurs = intCurrentTotalDuration > (int)row["Duration"] ? -1 : strPeriodCode.IndexOf("\n", 0);
                                        var strPauseMark = "";
                                        if (intPauseMarkOccurs != -1)
                                        {
                                            // When the line feed is the last character, the line
                                            // feed itself becomes the mark; it matches no case
                                            // below and is turned into "".
                                            if ((intPauseMarkOccurs + 1) < strPeriodCode.Length)
                                            {
                                                strPauseMark = strPeriodCode.Substring(intPauseMarkOccurs + 1, 1);
                                            }
                                            else
                                            {
                                                strPauseMark = strPeriodCode.Substring(intPauseMarkOccurs, 1);
                                            }
                                        }

                                        // A period is written when the text is used up or when a
                                        // mark differs from the run being collected; a repeated
                                        // mark only lengthens the run. For example, "·\n·\n*" with
                                        // Duration 20 and 10-minute slots works like this. The two
                                        // "·" build 20 minutes, and "*" writes a 20-minute period
                                        // at Start with Pride 2. Then "*" adds 10, the total of 30
                                        // exceeds 20, and the next pass writes a 10-minute period
                                        // at Start+20 with Pride 4.
                                        if (intPauseMarkOccurs == -1 || (strState != "" && strState != strPauseMark))
                                        {
                                            DateTime dtStartDateTime = (DateTime)row["Start"];
                                            // The period starts at the booking's Start plus the
                                            // minutes of the periods already written for this
                                            // booking.
                                            DateTime dtPeridoDateTime = dtStartDateTime.AddMinutes(intCurrentTotalPeriodDuration);
                                            var intDayState = 1;
                                            // strState holds at most one character, and Parse is
                                            // reached only when it is non-empty. A character for
                                            // which Functions.Asc returns 183 gives Pride 2, like
                                            // "•". "+" gives 3, "*" gives 4, and "/" or any other
                                            // character gives 1.
                                            if (strState != "" && Functions.Asc(Char.Parse(strState)) == 183) intDayState = 2;
                                            else
                                            {
                                                switch (strState)
                                                {
                                                    case "/":
                                                        intDayState = 1;
                                                        break;
                                                    case "•":
                                                        intDayState = 2;
                                                        break;
                                                    case "+":
                                                        intDayState = 3;
                                                        break;
                                                    case "*":
                                                        intDayState = 4;
                                                        break;
                                                    default:
                                                        intDayState = 1;
                                                        break;
                                                }
                                            }

                                            strSQLCmd = "INSERT INTO [Period]( [Booking_ID], [Employee_ID], [PeriodStart], [PeriodEnd], [PeriodDuration], [Pride])\n";
                                            // Only Pride 1 periods store the responsible employee;
                                            // every other Pride stores a NULL Employee_ID.
                                            if (intDayState == 1)
                                            {
                                                // Dates are written as SQL literals through
                                                // GetSQLDateTime, and the end is the period start
                                                // plus the run's minutes.
                                                strSQLCmd += "VALUES( " + row["BookingID"] + ", " + intLastEMployeeID + ", " + OPUS.General.Functions.GetSQLDateTime(dtPeridoDateTime) + ", " + OPUS.General.Functions.GetSQLDateTime(dtPeridoDateTime.AddMinutes(intPeriodDuration));
                                            }
                                            else
                                            {
                                                strSQLCmd += "VALUES( " + row["BookingID"] + ", null, " + OPUS.General.Functions.GetSQLDateTime(dtPeridoDateTime) + ", " + OPUS.General.Functions.GetSQLDateTime(dtPeridoDateTime.AddMinutes(intPeriodDuration));
                                            }
                                            strSQLCmd += ", " + intPeriodDuration + ", " + intDayState + ")\n";

                                           var dbPeriod = new SqlCommand(strSQLCmd, Dbcon, SqlTrans)
                                           {
                                               CommandTimeout = 0,
                                               CommandType = CommandType.Text
                                           };
                                             dbPeriod.ExecuteNonQuery();
                                            // Moves the start offset past the period just written
                                            // and clears the run so the next mark begins a new
                                            // one.
                                            intCurrentTotalPeriodDuration += intPeriodDuration;
                                            intPeriodDuration = 0;
                                        }
                                        // Each recognized mark adds one slot to both the current
                                        // run and the total. For example, three "+" marks with
                                        // 15-minute slots add 45.
                                        if (strPauseMark.Length != 0 && Functions.Asc(Char.Parse(strPauseMark)) == 183)
                                        {
                                            intPeriodDuration += intMinutesPerPeriod;
                                            intCurrentTotalDuration += intMinutesPerPeriod;
                                        }
                                        else
                                        {
                                            switch (strPauseMark)
                                            {
                                                case "/":
                                                    intPeriodDuration += intMinutesPerPeriod;
                                                    intCurrentTotalDuration += intMinutesPerPeriod;
                                                    break;
                                                case "•":
                                                    intPeriodDuration += intMinutesPerPeriod;
                                                    intCurrentTotalDuration += intMinutesPerPeriod;
                                                    break;
                                                case "+":
                                                    intPeriodDuration += intMinutesPerPeriod;
                                                    intCurrentTotalDuration += intMinutesPerPeriod;
                                                    break;
                                                case "*":
                                                    intPeriodDuration += intMinutesPerPeriod;
                                                    intCurrentTotalDuration += intMinutesPerPeriod;
                                                    break;
                                                default:
                                                    // Any other character clears the mark, so it ends
                                                    // the previous run (already written above, because
                                                    // it differed from the state) and starts none.
                                                    strPauseMark = "";
                                                    break;
                                            }
                                        }

                                        // Keeps the mark just read so the next pass can tell
                                        // whether the run continues.
                                        strState = strPauseMark;
                                        if (intPauseMarkOccurs != -1)
                                        {
                                            if ((intPauseMarkOccurs + 1) < strPeriodCode.Length)
                                            {
                                                // Dropping the line feed and its mark moves the
                                                // search to the next line feed. Any characters
                                                // between are never read; in "\n··\n*" the second
                                                // "·" is skipped.
                                                strPeriodCode = strPeriodCode.Remove(intPauseMarkOccurs, 2);
                                            }
                                            else
                                            {
                                                // A trailing line feed empties the text; the loop
                                                // continues only while a period is still pending.
                                                strPeriodCode = "";
                                            }
                                        }
                                        else
                                        {
                                            // Without a usable line feed, or past Duration, the
                                            // remaining text is discarded so the loop can only
                                            // write the pending period and stop.
                                            strPeriodCode = "";
                                        }
                                    }
                                }
                            }

                            // The moves query repeats the BID and PID filter but omits the
                            // resource, EmployeeActor and date filters, so it can return IDs that
                            // were never copied. The IF EXISTS guard below skips those.
                            strSQLCmd = "SELECT * FROM TimeAvtale WHERE NOT AntFlytt IS NULL";
                            strSQLCmd += " AND BID > 0 and not BID is null AND (PID > 0 or PID = -9) \n"; //Bookinger for eksterne må filtreres ut
                            strSQLCmd += " AND ID Between " + (chunk * intChuncksize + 1) + " AND " + ((chunk + 1) * intChuncksize) + "\n";

                            var dsMoves = MSSQLDM.ExecuteSQLAdapter(strSQLCmd, ref intRecordsAffected, ref strMessage);

                            if (dsMoves.Tables.Contains("Table"))
                            {
                                foreach (DataRow row in dsMoves.Tables["Table"].Rows)
                                {
                                    int intBookingID = (int)row["ID"];
                                    // These are unboxing casts, so AntFlytt must arrive as
                                    // smallint, FlyttetFraDato as datetime and FlyttetSelv as bit;
                                    // any other column type throws InvalidCastException.
                                    Int16 intNOOFMoves = (Int16)row["AntFlytt"];
                                    DateTime dtMoveDate = (DateTime)row["FlyttetFraDato"];
                                    Int16 intOnPatientsDemand = 0;
                                    if ((bool)row["FlyttetSelv"]) intOnPatientsDemand = 1;
                                    if (intNOOFMoves != 0)
                                    {
                                        // Writes one history row per recorded move, so AntFlytt 3
                                        // gives three identical rows. Each row holds the same
                                        // booking id in all three id columns, the move date
                                        // without its time part, and Type 1.
                                        for (int i = 1; i <= intNOOFMoves; i++)
                                        {
                                            // The insert runs only when the booking exists in
                                            // BaseBookingObject, which keeps history from pointing
                                            // at bookings this method did not copy.
                                            strSQLCmd = "if exists (select BaseBookingID FROM BaseBookingObject WHERE BaseBookingID = " + intBookingID +
                                                ") begin INSERT INTO [BookingHistory]( [OriginalBooking_ID], [NewBooking_ID], [OldBooking_ID],  [User_ID], [Date], [OnPatientsDemand], [Type])\n";
                                            strSQLCmd += "VALUES( \n";
                                            strSQLCmd += intBookingID + ", " + intBookingID + ", " + intBookingID + ", null,"
                                                        + OPUS.General.Functions.GetSQLDate(dtMoveDate) + ", " + intOnPatientsDemand + ", 1) END";

                                            var dbMove = new SqlCommand(strSQLCmd, Dbcon, SqlTrans)
                                            {
                                                CommandTimeout = 0,
                                                CommandType = CommandType.Text
                                            };
                                            dbMove.ExecuteNonQuery();
                                        }
                                    }
                                }
                            }
                            
                        }
                    }
                }
                //Merge doublet periods
                strSQLCmd = "select distinct Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride" +
                            "  INTO #TEMPPeriod FROM Period\n" +
                            "DELETE FROM Period\n" +
                            "INSERT INTO Period (Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride) " +
                            "SELECT Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride FROM #TEMPPeriod\n" +
                            "DROP TABLE #TEMPPeriod\n";

                // This batch copies the distinct Period rows into a temp table, empties Period and
                // reinserts them, so rows equal in all six columns collapse to one across the
                // whole table. It runs once, after every chunk, inside the same transaction.
                var dbPeriodUpdatePeriod = new SqlCommand(strSQLCmd, Dbcon, SqlTrans)
                {
                    CommandTimeout = 0,
                    CommandType = CommandType.Text
                };
                dbPeriodUpdatePeriod.ExecuteNonQuery();
                // Commits all ranges, periods, history rows and the de-duplication together.
                SqlTrans.Commit();
            }
            catch (Exception exc)
            {
                // Rolls back every chunk written so far before rethrowing.
                SqlTrans.Rollback();
                throw exc;
            }


        }


        /// <summary>
        /// Converts TimeAvtale rows whose PID is one of thirteen negative codes into bookings
        /// without an actor, in one transaction. Each booking gets a category GUID chosen from its
        /// PID and from the license's major application type. Unlike the conversion above, it reads
        /// all rows at once and gives each booking one full-length Pride 1 period. It also prefixes
        /// every categorized BaseBookingObject description with its category's description.
        /// </summary>
        [OpusDB("Convert6063_ScheduledTimeToBooking", 6063, OpusAppVer.Opus51, 61)]
        public void Convert6063_ScheduledTimeToBooking()
        {
            SqlTransaction SqlTrans;
            var Dbcon = new SqlConnection(LoginInfo.ConnectionString);
            Dbcon.Open();
            SqlTrans = Dbcon.BeginTransaction();
            try
            {
                string strSQLCmd = "";
                int intRecordsAffected = 0;
                string strMessage = "";

                strSQLCmd += "Select \n";
                strSQLCmd += "ID as BookingID,\n";
                strSQLCmd += "dbo.GetNewBID(BID) as RespEmployee_ID,\n";
                // Every row selected here has a NULL Actor_ID, and the Period insert further down
                // picks Booking rows by that.
                strSQLCmd += "NULL as Actor_ID,\n";
                strSQLCmd += "dbo.GetNewRID(RID) as Business_ID,\n";
                strSQLCmd += "NULL as OriginalBookingID,\n";

                strSQLCmd += "ISNULL (REGDATO , DATO ) as RegDate,\n";
                strSQLCmd += "Dato as Start,\n";
                strSQLCmd += "Convert(varchar(300),Oppgave) as Description,\n";
                strSQLCmd += "Varighet as Duration,\n";
                strSQLCmd += "DATEADD (n , Varighet, Dato ) as [END],\n";
                strSQLCmd += "ResourceID as Resource_ID,\n";
                strSQLCmd += "0 as QuickCallSystem,\n";
                strSQLCmd += "null as PatientHasArrived,\n";
                strSQLCmd += "VarsletIkkeMott as AnnouncedDidNotTurnedUp,\n";
                strSQLCmd += "Innkalles as SetToBeCalled,\n";
                strSQLCmd += "Innkalt as Called,\n";
                strSQLCmd += "null as RecallBatch_GUID,\n";
                strSQLCmd += "null as Recall_GUID,\n";
                strSQLCmd += "0 as Private,\n";
                strSQLCmd += "1 as Busy,\n";
                strSQLCmd += "null as BookingCode,\n";
                strSQLCmd += "0 as IsRecurring,\n";
                strSQLCmd += "0 as AllDayEvent,\n";
                strSQLCmd += "getDate() as RevDate,\n";
                // This command is replaced below by one bound to Dbcon and SqlTrans. That bound
                // command is reused afterwards for the Period insert and the description update.
                var dbSelectMajorApplicationType = new SqlCommand
                {
                    CommandTimeout = 0,
                    CommandType = CommandType.Text
                };
                // Stays Unset unless the license profile below is read and holds a value.
                var intMajorApplicationType = MajorApplicationType.Unset;
                //Get Application major type
                try
                {
                    // The first column of the first Application row is decrypted to an XML string
                    // and loaded into LicenseDS. The SettingValue of the row with Setting_ID 27
                    // becomes the major type. Any exception in this block is swallowed, which
                    // leaves Unset and so selects the second GUID list.
                    var ds = new LicenseDS();
                    dbSelectMajorApplicationType = new SqlCommand("Select LicenseProfile from Application", Dbcon, SqlTrans);
                    var objProfile = (byte[])dbSelectMajorApplicationType.ExecuteScalar();
                    var crypt = new Cryptography();
                    var Key = crypt.DecryptToString(objProfile);
                    // EnforceConstraints false lets ReadXml load rows without constraint checks,
                    // and a null XmlResolver stops external references in the XML from being
                    // resolved.
                    ds.EnforceConstraints = false;
                    ds.ReadXml(new XmlTextReader(new System.IO.StringReader(Key)) { XmlResolver = null });
                    DataRow[] dAppType = ds.RegSettingInt.Select("Setting_ID = 27");
                    if (dAppType.Length != 0)
                    {
                        var dr = dAppType[0];
                        if (dr["SettingValue"] != DBNull.Value)
                            intMajorApplicationType = (MajorApplicationType)Convert.ToInt32(dr["SettingValue"]);
                    }
                }
                catch { }
                // Only Familiy (spelled as in the enum) selects the first GUID list; every other
                // value, Unset included, selects the second. Both lists map the same thirteen PID
                // codes.
                if (intMajorApplicationType == MajorApplicationType.Familiy)
                {

                    strSQLCmd += "Case (PID) \n";
                    strSQLCmd += "    WHEN -2 THEN CONVERT(uniqueIdentifier, " + "'D8F1E875-6683-4A2A-A81E-53420E82672A') \n";
                    strSQLCmd += "    WHEN -3 THEN CONVERT(uniqueIdentifier, " + "'AFD78107-28E5-4FCD-B632-364B0F028C05') \n";
                    strSQLCmd += "    WHEN -4 THEN CONVERT(uniqueIdentifier, " + "'974FCAD6-815A-458F-952E-75CDC89294EB') \n";
                    strSQLCmd += "    WHEN -5 THEN CONVERT(uniqueIdentifier, " + "'74C35B03-8828-405F-AB0D-201839E7F8A9') \n";
                    strSQLCmd += "    WHEN -6 THEN CONVERT(uniqueIdentifier, " + "'A3AE6668-357B-4CFD-BBAD-D92DAD79A63E') \n";
                    strSQLCmd += "    WHEN -7 THEN CONVERT(uniqueIdentifier, " + "'E8F24E7A-7232-4A54-84BF-BE11EBCC30DD') \n";
                    strSQLCmd += "    WHEN -8 THEN CONVERT(uniqueIdentifier, " + "'0C5D7D5D-BCE3-4C31-A585-99C126253C87') \n";
                    strSQLCmd += "    WHEN -10 THEN CONVERT(uniqueIdentifier, " + "'D9B4CDF1-1987-4C6C-BD27-AA3C66CDBF1D') \n";
                    strSQLCmd += "    WHEN -11 THEN CONVERT(uniqueIdentifier, " + "'E800320E-DB90-410D-96B8-0BA63C2C18AD') \n";
                    strSQLCmd += "    WHEN -12 THEN CONVERT(uniqueIdentifier, " + "'828B8D81-2110-4A5C-869C-B137910334E1') \n";
                    strSQLCmd += "    WHEN -13 THEN CONVERT(uniqueIdentifier, " + "'C02D68CE-C6ED-4392-952B-EE61C56492F1') \n";
                    strSQLCmd += "    WHEN -14 THEN CONVERT(uniqueIdentifier, " + "'AE5674BE-A613-4EC5-B2EF-F86ADDBB48EF') \n";
                    strSQLCmd += "    WHEN -15 THEN CONVERT(uniqueIdentifier, " + "'7B3B2377-9315-4D44-AD52-71132905AC73') \n";
                }
                else
                {
                    strSQLCmd += "Case (PID) \n";
                    strSQLCmd += "    WHEN -2 THEN CONVERT(uniqueIdentifier, " + "'D8F1E875-6683-4A2A-A81E-53420E82672A') \n";
                    strSQLCmd += "    WHEN -3 THEN CONVERT(uniqueIdentifier, " + "'7A3AC6BF-D0F0-4CEC-B15C-D1F06C4C8FD3') \n";
                    strSQLCmd += "    WHEN -4 THEN CONVERT(uniqueIdentifier, " + "'4D7B724F-6377-4332-BDF5-B644FDFBD21D') \n";
                    strSQLCmd += "    WHEN -5 THEN CONVERT(uniqueIdentifier, " + "'3568C47A-59F4-4C47-A8C6-DC1CEE571067') \n";
                    strSQLCmd += "    WHEN -6 THEN CONVERT(uniqueIdentifier, " + "'80928143-2515-416A-9B71-00D563BD9A25') \n";
                    strSQLCmd += "    WHEN -7 THEN CONVERT(uniqueIdentifier, " + "'927BA243-18ED-4A91-BB9E-F5BBB27DCD29') \n";
                    strSQLCmd += "    WHEN -8 THEN CONVERT(uniqueIdentifier, " + "'A08C5D76-7C96-49C8-BF06-334B3E406E09') \n";
                    strSQLCmd += "    WHEN -10 THEN CONVERT(uniqueIdentifier, " + "'1B781F25-5212-485D-AF0F-4158DF14E2A0') \n";
                    strSQLCmd += "    WHEN -11 THEN CONVERT(uniqueIdentifier, " + "'AFC6E6EB-EAF6-4216-9C90-1BBE658B69DB') \n";
                    strSQLCmd += "    WHEN -12 THEN CONVERT(uniqueIdentifier, " + "'B7BBBD9E-E6D0-4B82-9EED-BF934D9762AA') \n";
                    strSQLCmd += "    WHEN -13 THEN CONVERT(uniqueIdentifier, " + "'6C53782A-2EDD-4625-9846-F8E9D07A6395') \n";
                    strSQLCmd += "    WHEN -14 THEN CONVERT(uniqueIdentifier, " + "'CBBAA91D-74AA-4CD0-9EDF-A0DF1C3670B6') \n";
                    strSQLCmd += "    WHEN -15 THEN CONVERT(uniqueIdentifier, " + "'9012F142-2C56-49DB-9521-8B43A597C9C8') \n";
                }
                // The PID IN list in the WHERE clause holds exactly the codes mapped above, so
                // every selected row gets a non-NULL category.
                strSQLCmd += "END as BookingCategory_GUID, \n";

                strSQLCmd += "null as RegByUser_ID,\n";
                strSQLCmd += "null as BookingDuration_ID,\n";
                strSQLCmd += "null as Meeting_ID,\n";
                // Uses the same flag sum as the earlier conversion but has no PID -9 branch and
                // maps some sums differently: 4 and 12 give 4, 8 gives 5, and 13 gives 1. For
                // example, Uteblitt with Flyttet gives 5, which maps to 2.
                strSQLCmd += "Case ((Slettet * 2) + (Uteblitt * 1) + (Flyttet * 4) + (FlyttetSelv * 8))\n";
                strSQLCmd += "\tWHEN 1 \tTHEN 2 /* Absentee */\n";
                strSQLCmd += "\tWHEN 2\tTHEN 3 /* Canceled */\n";
                strSQLCmd += "\tWHEN 3\tTHEN 3 /* Canceled */\n";
                strSQLCmd += "\tWHEN 4\tTHEN 4 /* Moved Patient */\n";
                strSQLCmd += "\tWHEN 5 \tTHEN 2 /* Absentee */\n";
                strSQLCmd += "\tWHEN 6 \tTHEN 3 /* Canceled */\n";
                strSQLCmd += "\tWHEN 7 \tTHEN 3 /* Canceled */\n";
                strSQLCmd += "\tWHEN 8 \tTHEN 5 /* Moved Clinic */\n";
                strSQLCmd += "\tWHEN 9 \tTHEN 2 /* Absentee */\n";
                strSQLCmd += "\tWHEN 10 THEN 3 /* Canceled */\n";
                strSQLCmd += "\tWHEN 11 THEN 3 /* Canceled */\n";
                strSQLCmd += "\tWHEN 12 THEN 4 /* Moved Patient */\n";
                strSQLCmd += "\tWHEN 13 THEN 1 /* Absentee */\n";
                strSQLCmd += "\tWHEN 14 THEN 3 /* Canceled */\n";
                strSQLCmd += "\tWHEN 15 THEN 3 /* Canceled */\n";
                strSQLCmd += "\tELSE 1\n";
                strSQLCmd += "END as Status\n";
                strSQLCmd += "from TimeAvtale,Resource\n";
                strSQLCmd += "WHERE ResourceName = '" + Resources.strConvertChair + " ' + Convert(varchar(3),TimeAvtale.Stol)\n";
                strSQLCmd += "AND BID > 0 and not BID is null AND BID IN (Select EmployeeLicenseID from EmployeeActor) AND PID in(-2, -3, -4, -5, -6, -7, -8, -10, -11, -12, -13, -14, -15) \n";

                // The whole set is read in one query, with no ID ranges and without the
                // transaction.
                DataSet dsBookingInfo = MSSQLDM.ExecuteSQLAdapter(strSQLCmd, ref intRecordsAffected, ref strMessage, "Booking");
                if (dsBookingInfo.Tables.Contains("Booking"))
                {
                    // The same pair of bulk copies as above; KeepIdentity keeps BaseBookingID
                    // equal to the source ID.
                    var bc1 = new SqlBulkCopy(Dbcon, SqlBulkCopyOptions.KeepIdentity, SqlTrans);
                    bc1.DestinationTableName = "BaseBookingObject";
                    bc1.ColumnMappings.Add("BookingID", "BaseBookingID");
                    bc1.ColumnMappings.Add("Business_ID", "Business_ID");
                    bc1.ColumnMappings.Add("BookingDuration_ID", "BookingDuration_ID");
                    bc1.ColumnMappings.Add("Meeting_ID", "Meeting_ID");
                    bc1.ColumnMappings.Add("BookingCategory_GUID", "BookingCategory_GUID");
                    bc1.ColumnMappings.Add("RegByUser_ID", "RegByUser_ID");
                    bc1.ColumnMappings.Add("RegDate", "RegDate");
                    bc1.ColumnMappings.Add("RevDate", "RevDate");
                    bc1.ColumnMappings.Add("Duration", "Duration");
                    bc1.ColumnMappings.Add("AllDayEvent", "AllDayEvent");
                    bc1.ColumnMappings.Add("IsRecurring", "IsRecurring");
                    bc1.ColumnMappings.Add("[Description]", "[Description]");
                    bc1.ColumnMappings.Add("BookingCode", "BookingCode");
                    bc1.ColumnMappings.Add("Busy", "Busy");
                    bc1.ColumnMappings.Add("Private", "Private");
                    bc1.BatchSize = 1000;
                    bc1.WriteToServer(dsBookingInfo.Tables["Booking"], DataRowState.Unchanged);

                    var bc = new SqlBulkCopy(Dbcon, SqlBulkCopyOptions.Default, SqlTrans);
                    bc.BulkCopyTimeout = 0;
                    bc.DestinationTableName = "BookingObject";
                    bc.ColumnMappings.Add("BookingID", "BookingID");
                    bc.ColumnMappings.Add("OriginalBookingID", "OriginalBookingID");
                    bc.ColumnMappings.Add("Actor_ID", "Actor_ID");
                    bc.ColumnMappings.Add("RespEmployee_ID", "RespEmployee_ID");
                    bc.ColumnMappings.Add("Recall_GUID", "Recall_GUID");
                    bc.ColumnMappings.Add("RecallBatch_GUID", "RecallBatch_GUID");
                    bc.ColumnMappings.Add("Resource_ID", "Resource_ID");
                    bc.ColumnMappings.Add("[Start]", "[Start]");
                    bc.ColumnMappings.Add("[End]", "[End]");
                    bc.ColumnMappings.Add("SetToBeCalled", "SetToBeCalled");
                    bc.ColumnMappings.Add("Called", "Called");
                    bc.ColumnMappings.Add("AnnouncedDidNotTurnedUp", "AnnouncedDidNotTurnedUp");
                    bc.ColumnMappings.Add("[Status]", "[Status]");
                    bc.ColumnMappings.Add("QuickCallSystem", "QuickCallSystem");
                    bc.ColumnMappings.Add("PatientHasArrived", "PatientHasArrived");

                    bc.BatchSize = 1000;
                    bc.WriteToServer(dsBookingInfo.Tables["Booking"], DataRowState.Unchanged);

                    //EMPTY Full Day

                    strSQLCmd = "INSERT INTO [Period]( [Booking_ID], [Employee_ID], [PeriodStart], [PeriodEnd], [PeriodDuration], [Pride])\n";
                    // Adds a Pride 1 period spanning the whole booking for every Booking row with
                    // a NULL Actor_ID, not only the rows inserted in this run.
                    strSQLCmd += "Select \n";
                    strSQLCmd += "BookingID,RespEmployee_ID,Start,[End],Duration,1 as Pride\n";
                    strSQLCmd += "From Booking WHERE Actor_ID is null \n";

                    dbSelectMajorApplicationType.CommandText = strSQLCmd;
                    // Runs inside SqlTrans because the reused command was bound to the transaction
                    // when the license profile was read.
                    dbSelectMajorApplicationType.ExecuteNonQuery();

                    // Prefixes each description with its category's description and a CR LF, then
                    // cuts the result to 300 characters. For example, category text "A" and
                    // description "B" give "A", CR LF, "B". It applies to every BaseBookingObject
                    // row whose BookingCategory_GUID matches a BookingCategory, not only the rows
                    // inserted here.
                    strSQLCmd = "Update BaseBookingObject \n";
                    strSQLCmd += "Set BaseBookingObject.Description = Convert(varchar(300),BookingCategory.Description + CHAR(13)  + CHAR(10) +\n";
                    strSQLCmd += "BaseBookingObject.Description)  \n";
                    strSQLCmd += "from \n";
                    strSQLCmd += "BaseBookingObject inner join BookingCategory ON BookingCategory.BookingCategoryGUID = BookingCategory_GUID\n";

                    dbSelectMajorApplicationType.CommandText = strSQLCmd;
                    dbSelectMajorApplicationType.ExecuteNonQuery();
                    SqlTrans.Commit();
                }
            }
            catch (Exception exc)
            {
                // Rolls back the bulk copies and updates before rethrowing.
                SqlTrans.Rollback();
                throw exc;
            }
        }


        /// <summary>
        /// Copies every TimeTekst row into PreDefBookingText in one INSERT ... SELECT, translating
        /// RID and BID with the same database functions the booking conversions use. Tekst becomes
        /// Text and Pri becomes Priority. The statement goes through MSSQLDM without a transaction
        /// argument.
        /// </summary>
        [OpusDB("Convert6065_TimeTekst_PreDefBookingText", 6065, OpusAppVer.Opus51, 65)]
        public void Convert6065_TimeTekst_PreDefBookingText()
        {
            string strSQLCmd = "";
            int intRecordsAffected = 0;
            string strMessage = "";
            strSQLCmd += "INSERT INTO [PreDefBookingText]\n";
            strSQLCmd += "([Business_ID],[Employee_ID],[Text], [Priority])\n";
            strSQLCmd += "Select dbo.GetNewRID(RID), dbo.GetNewBID(BID),Tekst,Pri from TimeTekst\n";
            MSSQLDM.ExecuteSQL(strSQLCmd, ref intRecordsAffected, ref strMessage);
        }
    }
}
