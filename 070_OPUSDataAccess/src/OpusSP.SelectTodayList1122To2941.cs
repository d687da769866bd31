/*
 * Builds the text of two SQL Server stored procedures and returns each inside an SP object through
 * its CommandLine property; nothing here opens a connection or runs SQL. SelectTodayList2941
 * writes a procedure that assembles one day's booking query as dynamic SQL, picking columns by a
 * flag and filters by a selection type, and returns bookings, their periods and, optionally, SMS
 * rows as separate result sets. SelectEmptyEmployee1122 writes a procedure that walks booking
 * start and end events for each employee with a cursor and records the free stretches between them
 * in a temporary table the caller provides. The second method builds its text in the _commandLine
 * field and then copies it to the SP.
 */
using OPUS.Main;
using System;
using System.Linq;
using System.Text;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// Returns an SP whose CommandLine holds a CREATE PROCEDURE script for Selecttodaylist;
        /// this method only builds text.
        /// </summary>
        [OpusDB("SelectTodayList", 2240, OpusAppVer.Opus71, 2870, OpusBuild.General, OpusAppVer.Opus71, 2941)]
        public SP SelectTodayList2941()
        {
            // The version arguments repeat the Opus71, 2870 and Opus71, 2941 values given in the
            // attribute above.
            SP sp = new SP("SelectTodayList", OpusAppVer.Opus71, 2870, "", OpusAppVer.Opus71, 2941);
            StringBuilder cmd = new StringBuilder();

            // @GetDate defaults to NULL and @ActorID defaults to 0; @SelectionType, @xrayInfo and
            // @SMSBookingInfo have no default, so each call must pass them.
            cmd.Append("CREATE PROCEDURE [dbo].[Selecttodaylist] @GetDate        DATETIME = NULL, \n");
            cmd.Append("                                         @SelectionType  INT, \n");
            cmd.Append("                                         @ActorID        INT = 0, \n");
            cmd.Append("                                         @xrayInfo       BIT, \n");
            cmd.Append("                                         @SMSBookingInfo BIT \n");
            cmd.Append("AS \n");
            cmd.Append("  /*  \n");
            cmd.Append("  Returns:  \n");
            cmd.Append("  Table \tBooking  \n");
            cmd.Append("  */ \n");
            // Stops row-count messages, so the procedure's output is only its result sets.
            cmd.Append("  SET NOCOUNT ON \n");
            cmd.Append("  DECLARE @FromDateText VARCHAR(25) \n");
            cmd.Append("  DECLARE @ToDateText VARCHAR(25) \n");
            // @NextDay is the day after @GetDate; its midnight text is the lower bound for the
            // NextAppointment subqueries.
            cmd.Append("  DECLARE @NextDay DATETIME = DATEADD(day, 1, @GetDate) \n");
            cmd.Append("  DECLARE @FromNextDay VARCHAR(25) \n");
            cmd.Append("  DECLARE @Select VARCHAR(2000) \n");
            cmd.Append("  DECLARE @From VARCHAR(2000) \n");
            cmd.Append("  DECLARE @SelectPeriod VARCHAR(1000) \n");
            cmd.Append("  DECLARE @SelectNextAppointment VARCHAR(2000) \n");
            cmd.Append("  DECLARE @OrderBy VARCHAR(1000) \n");
            cmd.Append("  DECLARE @Where VARCHAR(1000) \n");
            // sp_executesql takes its statement only as Unicode text, so the two strings it runs
            // are NVARCHAR while the pieces are plain VARCHAR.
            cmd.Append("  DECLARE @SelectTodayList NVARCHAR(2200) \n");
            cmd.Append("  DECLARE @SelectSMSList NVARCHAR(1000) \n");
            cmd.Append("  DECLARE @OrderByPeriod VARCHAR(1000) \n");
            cmd.Append(" \n");
            // Builds 'yyyymmdd 00:00:00' text from @GetDate. For example, 2024-03-05 gives
            // '20240305 00:00:00'. The text is later spliced as a literal into dynamic SQL, and
            // the server reads that form the same way whatever the session date format.
            cmd.Append("  SET @FromDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 00:00:00' \n");
            // The 23:59:59 end makes BETWEEN cover the whole day to the second; for 2024-03-05 the
            // range is '20240305 00:00:00' to '20240305 23:59:59'.
            cmd.Append("  SET @ToDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 23:59:59' \n");
            cmd.Append("  SET @FromNextDay = CONVERT(VARCHAR(8), @NextDay, 112) + ' 00:00:00' \n");
            cmd.Append(" \n");
            // The two branches build the same select list, except that @xrayInfo = 1 adds the
            // patient columns XRayDate, OPGDate, BWDate and BoxNo at the end; @From is identical
            // in both.
            cmd.Append("  IF( @xrayInfo = 1 ) \n");
            cmd.Append("    BEGIN \n");
            // Inside this literal, '''' becomes '' (an empty string) in the dynamic SQL, and ''' +
            // @FromDateText + ''' closes the literal, appends the date and reopens it, so the
            // generated SQL holds a quoted date. EmployeeDisplayedName pads EmployeeNo to four
            // digits, so employee 7 named Ann gives '0007 Ann'. DentalRecord counts the patient's
            // Journal rows dated that day, outside the listed Kode values, that come after arrival
            // or have no arrival time.
            cmd.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + \n");
            // JournalFinished repeats the DentalRecord count with the added condition
            // JournalFinished = 1, so it never exceeds DentalRecord for the same row.
            cmd.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished, C.XRayDate, C.OPGDate, C.BWDate, C.BoxNo  ' \n");
            // LEFT JOINs keep a booking even when no resource, employee or patient row matches,
            // and those columns come back NULL; the WHERE clause added later still drops bookings
            // whose Actor_ID is NULL.
            cmd.Append("        SET @From = N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
            cmd.Append("    END \n");
            cmd.Append("  ELSE \n");
            cmd.Append("    BEGIN \n");
            cmd.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS,  E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + \n");
            cmd.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished  ' \n");
            cmd.Append("        SET @From = N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
            cmd.Append("    END \n");
            cmd.Append(" \n");
            // The RIGHT OUTER JOIN keeps every lnkBookingSMS row even if its SMS row is missing.
            // The date filter on BO.Start then keeps only links to bookings on that day. Unlike
            // @Where, this query does not filter on status or on a missing patient.
            cmd.Append("  SET @SelectSMSList = ' SELECT lnk.Booking_ID, SMS.Type, SMS.Sent, SMS.Status    FROM  SMS RIGHT OUTER JOIN   lnkBookingSMS lnk ON SMS.SMSID = lnk.SMS_ID LEFT OUTER JOIN   Booking BO ON lnk.Booking_ID = BO.BookingID   WHERE BO.Start BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + '''' \n");
            cmd.Append(" \n");
            // Each branch sets the same three pieces, @Where, the SMS filter and
            // @SelectNextAppointment, for one meaning of @ActorID. Any @SelectionType of 1 or more
            // matches exactly one branch.
            cmd.Append("  IF ( @SelectionType = 1 ) \n");
            cmd.Append("    BEGIN \n");
            // Type 1 compares @ActorID with the responsible employee. The number is spliced in as
            // text, so @ActorID = 42 adds 'AND B.RespEmployee_ID = 42'.
            cmd.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
            cmd.Append("        SET @SelectSMSList = @SelectSMSList + ' AND BO.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
            // NextAppointment is the patient's earliest status 1 or 2 booking from midnight of the
            // next day on, with no upper date, for the same employee as the listed booking.
            cmd.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.RespEmployee_ID = E.ActorID AND NB.Status IN (1,2)) AS NextAppointment ' \n");
            cmd.Append("    END \n");
            cmd.Append("  IF ( @SelectionType = 2 ) \n");
            cmd.Append("    BEGIN \n");
            // Type 2 compares @ActorID with the booking's Business_ID.
            cmd.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
            cmd.Append("        SET @SelectSMSList = @SelectSMSList + ' AND  BO.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
            // The next appointment must be at the same business, which is @ActorID here.
            cmd.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Business_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ' AND NB.Status IN (1,2)) AS NextAppointment ' \n");
            cmd.Append("    END \n");
            cmd.Append("  IF ( @SelectionType = 4 ) \n");
            cmd.Append("    BEGIN \n");
            // Type 4 treats @ActorID as an Enterprise_ID and accepts any business whose
            // BusinessActor row belongs to it.
            cmd.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID IS NULL AND B.Status IN (1, 2) AND B.Business_ID IN (SELECT ActorID FROM BusinessActor WHERE Enterprise_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ') ' \n");
            cmd.Append("        SET @SelectSMSList = @SelectSMSList + ' AND  BO.Business_ID IN (SELECT ActorID FROM BusinessActor WHERE Enterprise_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ') ' \n");
            cmd.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Business_ID IN (SELECT ActorID FROM BusinessActor WHERE Enterprise_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ') AND NB.Status IN (1,2)) AS NextAppointment ' \n");
            cmd.Append("    END \n");
            cmd.Append("  IF ( @SelectionType = 3 OR @SelectionType > 4 ) \n");
            cmd.Append("    BEGIN \n");
            // Types 3 and above 4 treat @ActorID as a ResourceTypeID and accept bookings on any
            // resource of that type.
            cmd.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
            cmd.Append("        SET @SelectSMSList = @SelectSMSList + ' AND BO.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
            // This subquery uses IN, like the WHERE clause, so a resource type may own several
            // resources.
            cmd.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Resource_ID IN (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) AND NB.Status IN (1,2)) AS NextAppointment ' \n");
            cmd.Append("    END \n");
            cmd.Append(" \n");
            // Rows are sorted by start time, then by status, employee and resource, with patient
            // last name, first name and customer number as the final tie-breakers.
            cmd.Append("  SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo' \n");
            // The period query names Booking B so that the same @Where text, which refers to B,
            // fits here. Because that WHERE tests B columns, periods with no matching booking drop
            // out despite the LEFT JOIN.
            cmd.Append("  SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID' \n");
            cmd.Append("  SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd' \n");
            // @SelectNextAppointment begins with a comma, so it adds a column between the select
            // list and FROM. The batch holds two SELECT statements and returns two result sets:
            // bookings first, then periods.
            cmd.Append("  SET @SelectTodayList = @Select + + @SelectNextAppointment + @From + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod \n");
            cmd.Append(" \n");
            cmd.Append("  --print @SelectTodayList \n");
            cmd.Append("  EXEC Sp_executesql @SelectTodayList \n");
            cmd.Append(" \n");
            // When @SMSBookingInfo = 1, the SMS rows come back as a further result set after the
            // two above.
            cmd.Append("  IF( @SMSBookingInfo = 1 ) \n");
            cmd.Append("    EXEC Sp_executesql @SelectSMSList \n");
            cmd.Append(" \n");
            cmd.Append("  RETURN");
       

            // The finished script is stored on the SP for the caller; nothing here executes it.
            sp.CommandLine = cmd.ToString();

            return sp;
        }

        /// <summary>
        /// Returns an SP whose CommandLine holds the CREATE PROCEDURE script for
        /// SelectEmptyEmployee.
        /// </summary>
        [OpusDB("SelectEmptyEmployee", 2297, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus60, 1122)]
        public SP SelectEmptyEmployee1122()
        {
            // Unlike the attribute, this call passes only Opus60 and 0 as version arguments.
            SP sp = new SP("SelectEmptyEmployee", OpusAppVer.Opus60, 0, "");
            // _commandLine is a class field, so it is emptied first to keep no text from an
            // earlier build.
            _commandLine = "";
            _commandLine += "   CREATE PROCEDURE dbo.SelectEmptyEmployee\n";
            _commandLine += "@StartDate smalldatetime,\n";
            _commandLine += "@EndDate smalldatetime,\n";
            // @Employee_ID is a list of ids read through dbo.GetArrayList; @_employeeID = 1
            // restricts work to that list and 0 takes all employees.
            _commandLine += "@Employee_ID varchar(500),\n";
            _commandLine += "@_employeeID int,\n";
            _commandLine += "@MinimumMinutes int = 0\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // The procedure inserts into #EmptyBlocksEmployee but never creates it, so the caller
            // must create that temp table in the same session before calling.
            _commandLine += "--CREATE TABLE #EmptyBlocks (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "\n";
            _commandLine += "--Hämta tomma block för de valda employee som har bokningar i perioden\n";
            _commandLine += "DECLARE _cursor CURSOR FOR\n";
            _commandLine += "\n";
            // Type 1 rows mark when a booking ends, pushed later by @MinimumMinutes. Type 2 rows
            // mark when a booking starts, pulled earlier by the same amount. So every gap shrinks
            // by 2 × @MinimumMinutes. For example, a 60-minute gap with @MinimumMinutes = 15
            // leaves 30 free minutes. A booking qualifies if any part of it overlaps the period,
            // also one that covers the whole period.
            _commandLine += "Select 1 AS Type,  DATEADD ( mi , @MinimumMinutes, PeriodEnd )  as PDATE ,Employee_ID\n";
            _commandLine += "from ViewBookingPeriod\n";
            _commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
            _commandLine += "AND STATUS = 1\n";
            // With @_employeeID neither 0 nor 1 this condition is false, so the cursor has no rows
            // and the second pass adds full-period blocks for all employees.
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "\n";
            // UNION ALL keeps duplicate rows, so two bookings of one employee that end at the same
            // moment count twice and the start and end counters stay balanced.
            _commandLine += "UNION ALL\n";
            _commandLine += "\n";
            _commandLine += "Select 2 AS Type, DATEADD ( mi , (@MinimumMinutes * -1), PeriodStart ) as PDATE , Employee_ID\n";
            _commandLine += "from ViewBookingPeriod\n";
            _commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
            _commandLine += "AND STATUS = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "\n";
            // Sorting by employee, then date, groups each employee's events in time order, which
            // the loop below relies on.
            _commandLine += "ORDER BY Employee_ID, PDate\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för att kontrollera att vi har samma antal start och end\n";
            // @TypeStart counts type 1 rows and @TypeEnd counts type 2 rows. Each booking adds one
            // row of each type under the same filter, so after all of an employee's rows are read
            // the counts are equal again; that is why they are not reset per employee.
            _commandLine += "DECLARE @TypeStart int\n";
            _commandLine += "DECLARE @TypeEnd int\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för aktuell datarow\n";
            _commandLine += "DECLARE @CursorBlockDate datetime\n";
            _commandLine += "DECLARE @CursorType int\n";
            _commandLine += "DECLARE @CursorEmployeeID int\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för föregående datarow\n";
            // @TempDate holds the start of an open gap and is NULL while a booking is still
            // running.
            _commandLine += "DECLARE @TempDate datetime\n";
            _commandLine += "DECLARE @TempEmployeeID int\n";
            _commandLine += "\n";
            _commandLine += "\tSET @TypeStart = 0\n";
            _commandLine += "\tSET @TypeEnd = 0\n";
            _commandLine += "\tOPEN _cursor\n";
            _commandLine += "\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
            // If the cursor has no rows, the first pass inserts nothing and the second pass gives
            // every chosen employee a full-period block.
            _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
            _commandLine += "\tBEGIN\t\n";
            // Starting at 0 makes the first row take the new-employee branch, unless that row's
            // Employee_ID is 0.
            _commandLine += "\t\tSET @TempEmployeeID = 0\n";
            _commandLine += "\t\tWHILE (@@FETCH_STATUS = 0)\n";
            _commandLine += "\t\tBEGIN\n";
            _commandLine += "\t\t\tif(@CursorType = 1)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tSET @TypeStart = @TypeStart + 1\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\telse\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tSET @TypeEnd = @TypeEnd + 1\n";
            _commandLine += "\t\t\tEND\n";
            // On a new employee, the previous employee's open gap is closed at @EndDate, and a
            // leading gap from @StartDate is added when the first event is later than @StartDate.
            _commandLine += "\t\t\tif(@TempEmployeeID <> @CursorEmployeeID)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
            _commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @EndDate)\n";
            _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
            _commandLine += "\t\t\t\tif ((DATEDIFF(n, @StartDate, @CursorBlockDate) > 0) )\n";
            _commandLine += "\t\t\t\tBEGIN\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t\tif(@CursorBlockDate IS NULL)\n";
            _commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorEmployeeID, @StartDate, @EndDate)\n";
            _commandLine += "\t\t\t\telse \n";
            _commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorEmployeeID, @StartDate, @CursorBlockDate)\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\telse\n";
            _commandLine += "\t\t\tBEGIN\n";
            // For the same employee, an open gap ends at this event. Example with @MinimumMinutes
            // = 0, period 08:00–17:00 and bookings 09:00–10:00 and 10:30–11:00: the rows give gaps
            // 08:00–09:00, 10:00–10:30 and 11:00–17:00.
            _commandLine += "\t\t\t\tif ((DATEDIFF(n, @TempDate, @CursorBlockDate) > 0) )\n";
            _commandLine += "\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
            _commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
            // A new gap opens only when the counts are equal, which means every booking read so
            // far has ended. With overlapping bookings 09:00–11:00 and 10:00–12:00, no gap opens
            // at 11:00, only at 12:00.
            _commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
            _commandLine += "\t\t\t\tBEGIN\t\n";
            _commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\tSET @TempEmployeeID = @CursorEmployeeID\n";
            _commandLine += "\t\t\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
            _commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
            // Closes the last employee's open gap at @EndDate, because no new-employee row follows
            // it.
            _commandLine += "\t\tif(NOT @TempDate IS NULL)\n";
            _commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @EndDate)\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\tSET @TempDate = NULL\n";
            _commandLine += "\tEND\t\n";
            _commandLine += "\tCLOSE _cursor\n";
            _commandLine += "\tDEALLOCATE _cursor\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "--Hämta de employee som ej har några bokningar alls i perioden för valda employee\n";
            _commandLine += "--------------------------------------------------------------------\n";
            _commandLine += "\n";
            // The second pass gives each chosen employee who still has no row in
            // #EmptyBlocksEmployee one block covering the whole period.
            _commandLine += "if( @_employeeID = 1)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
            // The NOT IN check reads the whole temp table, so any employee already in it, from
            // this call or earlier, is skipped.
            _commandLine += "\tSELECT IntValue FROM dbo.GetArrayList(@Employee_ID) WHERE IntValue NOT IN (SELECT Employee_ID from #EmptyBlocksEmployee)\n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
            _commandLine += "\tSELECT ActorID FROM Employee WHERE ActorID NOT IN (SELECT Employee_ID from #EmptyBlocksEmployee)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @IntValue int\n";
            _commandLine += "\n";
            _commandLine += "\tOPEN _cursor2\n";
            _commandLine += "\tFETCH NEXT FROM _cursor2 INTO @IntValue\n";
            _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
            _commandLine += "\tBEGIN\t\n";
            _commandLine += "\t\tWHILE (@@FETCH_STATUS = 0)\n";
            _commandLine += "\t\tBEGIN\n";
            _commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@IntValue, @StartDate, @EndDate)\n";
            _commandLine += "\t\t\tFETCH NEXT FROM _cursor2 INTO @IntValue\n";
            _commandLine += "\t\tEND  \n";
            _commandLine += "\tEND\t\n";
            _commandLine += "\tCLOSE _cursor2\n";
            _commandLine += "\n";
            _commandLine += "\tDEALLOCATE _cursor2\n";
            // The text built in _commandLine becomes the SP's script; the field keeps that text
            // until the next build resets it.
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
