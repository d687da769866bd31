/*
 * Builds SQL Server scripts that create stored procedures for bookings and related data; no method
 * here runs SQL, each one only returns text. Every method follows one pattern: it creates an SP
 * named after the procedure, clears the shared _commandLine field, appends the CREATE PROCEDURE
 * script line by line and stores the result in sp.CommandLine. Every builder writes through that
 * one field, so calls on the same object must run one after another. The scripts cover free-gap
 * searches, a flag-driven booking fetch built with dynamic SQL, booking-history inserts and
 * material lookups, with two variants of InsertBookingHistory.
 */
using System;
using OPUS.Main;

//
// Store procedures for OPUS
//
namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        [OpusDB("SelectAppointmentEmptyBlockList2", 2291, OpusAppVer.Opus60, 1180, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2097)]
        public SP SelectAppointmentEmptyBlockList2()
        {
            SP sp = new SP("SelectAppointmentEmptyBlockList2", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2097);
            // _commandLine is shared by every builder here, so it is cleared first and holds this
            // script until it is copied onto sp.
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectAppointmentEmptyBlockList2\n";
            _commandLine += "@SearchFromDate smalldatetime,\n";
            _commandLine += "@SearchToDate smalldatetime,\n";
            _commandLine += "@EmployeeID int,\n";
            _commandLine += "@ExcludeBookingID int\n";
            _commandLine += "AS \n";
             _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "/* Söker alla perioder med start inom sökområdet */\n";
            _commandLine += "/* start på en period blir slut på en freeblock */\n";
            // For each busy period starting inside the window, the gap ends at that start and
            // begins at the latest busy end before it, which may lie before @SearchFromDate; with
            // no earlier busy period StartDate is NULL. Example: busy 09:00–10:00 and 13:00–14:00
            // in an 08:00–17:00 window give (NULL, 09:00) and (10:00, 13:00).
            _commandLine += "SELECT PeriodID,Employee_ID as EmployeeID,\n";
            _commandLine += "(Select Top 1 PP.PeriodEnd from Period PP  inner join Booking BB ON PP.Booking_ID = BB.BookingID\n";
            _commandLine += "WHERE PP.PeriodEnd < P.PeriodStart AND EMPLOYEE_ID = @EmployeeID \n";
            _commandLine += "AND BB.Status = 1 AND BB.Busy = 1 AND BB.BookingID <> @ExcludeBookingID\n";
            _commandLine += "order by PeriodEnd Desc) AS StartDate\n";
            _commandLine += "\n";
            _commandLine += ",P.PeriodStart AS EndDate\n";
            _commandLine += "INTO #PERIODS\n";
            _commandLine += "FROM PERIOD  P inner join Booking B ON P.Booking_ID = B.BookingID\n";
            _commandLine += "WHERE EMPLOYEE_ID = @EmployeeID AND  \n";
            _commandLine += "P.PeriodStart BETWEEN  @SearchFromDate  AND @SearchToDate  AND\n";
            // The count of other busy periods containing P.PeriodStart must be zero. A start that
            // lies inside or touches another busy period, such as one starting exactly when
            // another ends, is not a gap edge and produces no row.
            _commandLine += "0 IN (SELECT count(*) FROM Period PPP inner join Booking BBB ON PPP.Booking_ID = BBB.BookingID\n";
            _commandLine += "\t\tWHERE P.PeriodStart BETWEEN PPP.PeriodStart AND PPP.PeriodEND AND EMPLOYEE_ID = @EmployeeID\n";
            _commandLine += "AND PPP.PERIODID <> P.PERIODID AND BBB.Status = 1 AND BBB.Busy = 1 AND BBB.BookingID <> @ExcludeBookingID)\n";
            _commandLine += "AND B.Status = 1 AND B.Busy = 1 AND B.BookingID <> @ExcludeBookingID\n";
             _commandLine += "\n";
            _commandLine += "/* Söker alla perioder med slut inom sökområdet */\n";
            _commandLine += "/* slut på en period blir start på en freeblock */\n";
            // Mirror of the first query: from each uncovered busy end inside the window, the gap
            // runs to the earliest busy start after it, or NULL when none follows. The same
            // example gives (10:00, 13:00) and (14:00, NULL).
            _commandLine += "SELECT PeriodID,Employee_ID as EmployeeID,P.PeriodEnd AS StartDate,\n";
            _commandLine += "(Select Top 1 PP.PeriodStart from Period PP  inner join Booking BB ON PP.Booking_ID = BB.BookingID\n";
            _commandLine += "WHERE PP.PeriodStart > P.PeriodEnd AND EMPLOYEE_ID = @EmployeeID  \n";
            _commandLine += "AND BB.Status = 1 AND BB.Busy = 1 AND BB.BookingID <> @ExcludeBookingID \n";
            _commandLine += "order by PeriodStart) AS EndDate\n";
             _commandLine += "\n";
            _commandLine += "INTO #PERIODS2\n";
            _commandLine += "FROM PERIOD  P inner join Booking B ON P.Booking_ID = B.BookingID\n";
            _commandLine += "WHERE EMPLOYEE_ID = @EmployeeID AND  \n";
            _commandLine += "P.PeriodEnd BETWEEN  @SearchFromDate AND @SearchToDate  AND\n";
            _commandLine += "0 IN (SELECT count(*) FROM Period PPP inner join Booking BBB ON PPP.Booking_ID = BBB.BookingID\n";
            _commandLine += "\t\tWHERE P.PeriodEnd BETWEEN PPP.PeriodStart AND PPP.PeriodEND AND EMPLOYEE_ID = @EmployeeID\n";
            _commandLine += "AND PPP.PERIODID <> P.PERIODID AND BBB.Status = 1 AND BBB.Busy = 1 AND BBB.BookingID <> @ExcludeBookingID )\n";
            _commandLine += "AND B.Status = 1 AND B.Busy = 1 AND B.BookingID <> @ExcludeBookingID\n";
             _commandLine += "\n";
            // UNION keeps both copies of a gap found from each side because their PeriodID
            // differs; DISTINCT over employee and dates, without PeriodID, collapses them. NULL
            // edges become the window bounds, so the example yields 08:00–09:00, 10:00–13:00 and
            // 14:00–17:00.
            _commandLine += "Select DISTINCT EMPLOYEEID, ISNULL (StartDate, @SearchFromDate) as StartDate,ISNULL(EndDate, @SearchToDate) as EndDate \n";
            _commandLine += "Into #Result From\n";
            _commandLine += "(SELECT * FROM \n";
            _commandLine += "#PERIODS\n";
            _commandLine += "UNION\n";
            _commandLine += "SELECT * FROM \n";
            _commandLine += "#PERIODS2) TABELL\n";
            _commandLine += "/* Om den är tom kan hela perioden vara upptagen eller hela ledig */\n";
            // No rows means no busy period starts or ends uncovered inside the window. If a busy
            // period covers either window bound, the window is taken as fully busy and the empty
            // #Result is returned with its columns; otherwise the whole window is returned as one
            // free block.
            _commandLine += "IF NOT EXISTS (Select * from #Result)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tif EXISTS(Select * FROM PERIOD inner join Booking B ON Period.Booking_ID = B.BookingID\n";
            _commandLine += "\t WHERE EMPLOYEE_ID = @EmployeeID AND B.Status = 1 AND B.Busy = 1 AND B.BookingID <> @ExcludeBookingID AND (@SearchFromDate BETWEEN PeriodStart  AND  PeriodEnd OR @SearchToDate BETWEEN  PeriodStart  AND  PeriodEnd))\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tSelect * from #Result\n";
            _commandLine += "\tEND \n";
            _commandLine += "\tElse\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tSelect @EmployeeID as EmployeeID,@SearchFromDate as StartDate,@SearchToDate as EndDate\n";
            _commandLine += "\tEND \n";
            _commandLine += "END\n";
            _commandLine += "ELSE\n";
            _commandLine += "BEGIN\n";
            // Keeps only gaps that overlap the window. A kept gap may still start before
            // @SearchFromDate or end after @SearchToDate, because its far edge can come from
            // periods outside the window.
            _commandLine += "\tSelect * from #Result where StartDate  <   @SearchToDate AND  Enddate > @SearchFromDate \n";
             _commandLine += "END \n";
             _commandLine += "\n";
            _commandLine += "DROP TABLE #PERIODS\n";
            _commandLine += "DROP TABLE #PERIODS2\n";
             _commandLine += "DROP TABLE #Result\n";
             _commandLine += " \n";
            _commandLine += "RETURN\n";

            // The script is copied onto sp only once it is complete.
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("SelectEmptyBlock", 2298, OpusAppVer.Opus60, 1331, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2097)]
        public SP SelectEmptyBlock()
        {
            SP sp = new SP("SelectEmptyBlock", OpusAppVer.Opus60, 1331, "", OpusAppVer.Opus71, 2097);
            _commandLine = "";

            _commandLine += "\t\t\tCREATE PROCEDURE [dbo].[SelectEmptyBlock]\n";
            _commandLine += "/* Search conditions */\n";
            _commandLine += "--@SearchDuration int,\n";
            _commandLine += "--@SearchForward bit,\n";
            _commandLine += "@StartDate smalldatetime,\n";
            _commandLine += "@EndDate smalldatetime,\n";
            _commandLine += "@Employee_ID varchar(500),\n";
            _commandLine += "@Resource_ID varchar(500),\n";
            _commandLine += "@_resourceID int,\n";
            _commandLine += "@_employeeID int,\n";
            _commandLine += "@MinimumMinutes int = 0,\n";
            _commandLine += "@MaxRecEachDay int = 0,\n";
            _commandLine += "@AcceptRecall bit\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "--Set @StartDate = '2006-05-01'\n";
            _commandLine += "\n";
            _commandLine += "--Set @EndDate = '2006-06-25'\n";
            _commandLine += "\n";
            _commandLine += "--Set @Resource_ID = 1\n";
            _commandLine += "\n";
            _commandLine += "--Set @Employee_ID = 13\n";
            _commandLine += "\n";
            _commandLine += "--'Start' as prefix, PeriodEnd as PDATE ,'Booking' as Type, Resource_ID, Employee_ID \n";
            // The three temp tables share one column layout. They are created before the exec
            // calls because a temp table made in a procedure is visible to the procedures it
            // calls; the selects below read whatever rows those calls leave in them.
            _commandLine += "CREATE TABLE #EmptyBlocksResource (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "CREATE TABLE #EmptyBlocksWorkingHour (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "CREATE TABLE #EmptyBlocksEmployee (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "\n";
            // Any result sets these three procedures return reach the caller ahead of the selects
            // below, so they shift the position of every later set.
            _commandLine += "exec SelectEmptyResource @StartDate,  @EndDate, @Resource_ID, @_resourceID, 0\n";
            _commandLine += "exec SelectEmptyWorkingHour @StartDate,  @EndDate, @Employee_ID, @_employeeID, @AcceptRecall\n";
            _commandLine += "exec SelectEmptyEmployee @StartDate,  @EndDate, @Employee_ID, @_employeeID, @MinimumMinutes\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "--SELECT * from #EmptyBlocksResource ORDER BY PeriodStart, PeriodEnd\n";
            // Working-hour blocks come sorted by start; employee blocks come in no set order.
            _commandLine += "SELECT * from #EmptyBlocksWorkingHour ORDER BY PeriodStart\n";
            _commandLine += "SELECT * from #EmptyBlocksEmployee\n";
            _commandLine += "\n";
            // The tables are dropped before the Preblock and recall queries, which do not read
            // them.
            _commandLine += "DROP TABLE #EmptyBlocksResource\n";
            _commandLine += "DROP TABLE #EmptyBlocksWorkingHour\n";
            _commandLine += "DROP TABLE #EmptyBlocksEmployee\n";
            _commandLine += "\n";
            // Returns non-expired preblocks with a start or end inside the range whose resource
            // and employee are both listed. A preblock that spans the whole range, with neither
            // end inside it, is not returned.
            _commandLine += "SELECT * FROM Preblock WHERE Expired = 0 AND ([Start] Between @StartDate and @EndDate  OR [End] Between @StartDate and @EndDate) AND  Resource_ID IN( SELECT * FROM dbo.GetArrayList(@Resource_ID)) AND Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID))\n";
            _commandLine += "\n";
            // Lists the day of each status-1 booking period touching the range whose booking has a
            // Recall_GUID. CONVERT style 111 gives year/month/day text that sorts in date order,
            // and a day appears once per matching period. With @_employeeID 0 all employees count;
            // with 1 only listed ones count; any other value matches nothing.
            _commandLine += "Select  CONVERT (varchar, PeriodStart, 111) AS TheDate\n";
            _commandLine += "from ViewBookingPeriod LEFT JOIN Booking ON ViewBookingPeriod.BookingID = Booking.bookingID\n";
            _commandLine += "WHERE (PeriodStart Between @StartDate and @EndDate OR PeriodEnd Between @StartDate and @EndDate)\n";
            _commandLine += "AND ViewBookingPeriod.STATUS = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0) \n";
            _commandLine += "AND NOT Booking.Recall_GUID is null\n";
            _commandLine += "ORDER BY CONVERT (varchar, PeriodStart, 111)\n";
            _commandLine += "--GROUP BY  CONVERT (varchar, PeriodStart, 111)\n";
            _commandLine += "--HAVING Count(*) >= @MaxRecEachDay AND @MaxRecEachDay > 0\n";
            _commandLine += "\n";
            _commandLine += "/*\n";
            _commandLine += "Select  CONVERT (varchar, PeriodStart, 111) AS TheDate\n";
            _commandLine += "from ViewBookingPeriod LEFT JOIN Booking ON ViewBookingPeriod.BookingID = Booking.bookingID\n";
            _commandLine += "WHERE (PeriodStart Between @StartDate and @EndDate OR PeriodEnd Between @StartDate and @EndDate)\n";
            _commandLine += "AND ViewBookingPeriod.STATUS = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0) \n";
            _commandLine += "AND NOT Booking.Recall_GUID is null\n";
            _commandLine += "GROUP BY  CONVERT (varchar, PeriodStart, 111)\n";
            _commandLine += "HAVING Count(*) >= @MaxRecEachDay AND @MaxRecEachDay > 0\n";
            _commandLine += "*/\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds a SelectBookingDynamic that always returns the booking list from
        /// SelectBookingList first. It then returns one extra result set per flag set to 1, in the
        /// fixed order Period, Resource, Employee, Patient, User, Treatment (two sets),
        /// BookingHistory, SMS. A caller must work out each set's position from the flags it
        /// passed.
        /// </summary>
        [OpusDB("SelectBookingDynamic", 1800, OpusAppVer.Opus60, 1159, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1183)]
        public SP SelectBookingDynamic1183()
        {
            SP sp = new SP("SelectBookingDynamic", OpusAppVer.Opus60, 1159, "", OpusAppVer.Opus60, 1183);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBookingDynamic\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0,\n";
            _commandLine += "@Patient bit = 0,\n";
            _commandLine += "@User bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0,\n";
            _commandLine += "@SMS bit = 0,\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null, \n";
            _commandLine += "@EmployeeID varchar(500), \n";
            _commandLine += "@Resources varchar(500),\n";
            _commandLine += "@SearchCriteria tinyint = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tBooking\t\talways \n";
            _commandLine += "Table\tPeriod\t\toptional\n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "Table \tEmployee\toptional\n";
            _commandLine += "Table \tPatient\toptional\n";
            _commandLine += "Table\tUser\t\toptional\n";
            _commandLine += "Table\tTreatment\toptional\n";
            _commandLine += "Table\tSMS\toptional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Where varchar(1000)\n";
            _commandLine += "DECLARE @Select varchar(3000)\n";
            _commandLine += "DECLARE @SelectBooking nvarchar(3000)\n";
            _commandLine += "DECLARE @Params nvarchar(200)\n";
            _commandLine += "\n";
            // @Params declares the two list parameters for sp_executesql, so each dynamic query
            // receives the list values as bound parameters, while the date text is written into
            // the query as literals.
            _commandLine += "SET @Params = N'@Resources varchar(500), @EmployeeID varchar(500)'\n";
            _commandLine += "\n";
            // Dates are widened to whole days: the from-date becomes its day at 00:00:00 and the
            // to-date its day at 23:59:59, as year-month-day text without zero padding. A NULL
            // date makes its text NULL, which is why the text is appended below only for a
            // non-null date.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
            _commandLine += "\n";
            // With @SearchCriteria 1, a booking must match both a listed resource and a listed
            // responsible employee; otherwise either one is enough. When @Resources is empty, any
            // booking that has a resource matches. A NULL @Resources also takes that last branch,
            // because NULL <> '' is not true.
            _commandLine += "if(@SearchCriteria = 1)\n";
            _commandLine += "begin\n";
            _commandLine += "\tSET @Where = ' WHERE (Resource_ID IN (SELECT * FROM dbo.GetArrayList(@Resources)) AND (Booking.RespEmployee_ID IN (SELECT * FROM dbo.GetArrayList(@EmployeeID))))'\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "begin\n";
            _commandLine += "\tif (@Resources <> '')\n";
            _commandLine += "\t\tSET @Where = ' WHERE (Resource_ID IN (SELECT * FROM dbo.GetArrayList(@Resources)) OR (Booking.RespEmployee_ID IN (SELECT * FROM dbo.GetArrayList(@EmployeeID))))'\n";
            _commandLine += "\telse\n";
            _commandLine += "\t\tSET @Where = ' WHERE (NOT Resource_ID IS NULL OR (Booking.RespEmployee_ID IN (SELECT * FROM dbo.GetArrayList(@EmployeeID))))'\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // With both dates, Start must fall within the day range; with only a from-date, Start
            // is filtered; with only a to-date, [End] is filtered; with neither, no date filter is
            // added.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND [End] <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // SelectBookingList receives the raw dates, not the day-widened text, so its own date
            // handling applies to the booking set.
            _commandLine += "Exec SelectBookingList @GetFromDate, @GetToDate, @EmployeeID, @Resources, @SearchCriteria\n";
            _commandLine += "\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Period  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // Each flagged block appends the shared @Where to its own select and runs it. Every
            // select must therefore reach Resource_ID, Booking.RespEmployee_ID, Start and [End]
            // through its Booking join. @Select and @SelectBooking each hold 3000 characters, so
            // any longer query text is cut.
            _commandLine += "\t\tSET @Select = 'SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Booking.TS_Booking FROM (Period INNER JOIN Booking ON Booking_ID = BookingID)  '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Resource  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tSET @Select = 'SELECT BookingID, ResourceID, TS_Resource, Office_ID, Room_ID, ResourceName, Resource.[Description] FROM Resource INNER JOIN Booking ON Resource_ID = ResourceID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tif (@Employee  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // The LEFT JOIN keeps bookings that have no matching employee. RIGHT('000' + number,
            // 3) keeps the last three digits, so 7 becomes 007 and 1234 becomes 234.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  ActorID, RIGHT(''000'' + Convert(varchar, EmployeeNo), 3) as EmployeeNo FROM Booking  LEFT JOIN EmployeeActor AS EA ON EA.ActorID = RespEmployee_ID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Patient  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // Patient rows come from customer actors linked through the booking's Actor_ID; a
            // booking without such an actor gives no row.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, DisplayedPersonalNo, PersonalNo, DisplayedName FROM MainActor as MA INNER JOIN CustomerActor AS CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON Actor_ID = MA.ActorID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\n";
            _commandLine += "\tif (@User = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  UserID, ShortName FROM [User] INNER JOIN Booking ON RegByUser_ID = UserID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\tif (@Treatment = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // When a treatment's Name is an empty string, the first 20 characters of its Text
            // stand in, or spaces when Text is NULL. The doubled quotes produce the empty-string
            // and space literals inside the dynamic SQL. All joins are inner, so a treatment link
            // lacking a code, item code or group is left out.
            _commandLine += "\t\tSET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain,  CASE Treatment.Name WHEN ' + '''''' + ' THEN SUBSTRING(ISNULL(Treatment.Text, ' + '''                    ''' + '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID '\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\n";
            // The second Treatment result set pairs booking treatments with their Journal record
            // through DentalRecord_ID; links with no matching Journal row are left out.
            _commandLine += "\t\tSET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, PriceRateType, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID '\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\tEND\n";
            _commandLine += "\tif (@BookingHistory = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // History rows are joined through NewBooking_ID, so the filters apply to the booking
            // each history entry led to.
            _commandLine += "\t\tSET @Select = 'SELECT BookingHistory.*, BookingID FROM BookingHistory INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID  '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\n";
            _commandLine += "\t\t\tif (@SMS = 1)\t\n";
            _commandLine += "\tBEGIN\t\n";
            // SMS rows come from the lnkBookingSMS link table joined to SMS; bookings with no
            // linked message give no row.
            _commandLine += "\t\tSET @Select = 'SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID '\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\t\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertBookingHistory", 2645, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1183)]
        public SP InsertBookingHistory1183()
        {
            SP sp = new SP("InsertBookingHistory", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1183);
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertBookingHistory\n";
            _commandLine += "( \n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@Date smalldatetime = null,\n";
            _commandLine += "@OriginalBooking_ID int,\n";
            _commandLine += "@NewBooking_ID int,\n";
            _commandLine += "@OldBooking_ID int,\n";
            _commandLine += "@OnPatientsDemand bit,\n";
            _commandLine += "@Reason varchar(1000),\n";
            _commandLine += "@Type tinyint\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "if (@Date is null)  set @Date = getDate()\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO BookingHistory (OriginalBooking_ID, NewBooking_ID, OldBooking_ID, [User_ID], [Date], OnPatientsDemand, Reason, Type)\n";
            _commandLine += "VALUES( @OriginalBooking_ID, @NewBooking_ID, @OldBooking_ID, @User_ID, @Date, @OnPatientsDemand, @Reason, @Type)\n";
            _commandLine += "\n";
            // @@Identity holds the last identity value made in the session, here the new
            // BookingHistoryID, so the inserted row is read back together with its key.
            _commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @@Identity\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertBookingHistory", 2645, OpusAppVer.Opus71, 1183, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2453)]
        public SP InsertBookingHistory2453()
        {
            SP sp = new SP("InsertBookingHistory", OpusAppVer.Opus71, 1183, "", OpusAppVer.Opus71, 2453);
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertBookingHistory\n";
            _commandLine += "( \n";
            _commandLine += "@BookingHistoryID int,\n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@Date smalldatetime = null,\n";
            _commandLine += "@OriginalBooking_ID int,\n";
            _commandLine += "@NewBooking_ID int,\n";
            _commandLine += "@OldBooking_ID int,\n";
            _commandLine += "@OnPatientsDemand bit,\n";
            _commandLine += "@Reason varchar(1000),\n";
            _commandLine += "@Type tinyint,\n";
            _commandLine += "@TS_Booking timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // A positive @BookingHistoryID only sets NewBooking_ID on that existing row and
            // returns the row; all other parameters are ignored in this branch. Zero or a negative
            // value takes the insert branch.
            _commandLine += "if (@BookingHistoryID > 0) \n";
            _commandLine += " BEGIN UPDATE BookingHistory SET NewBooking_ID = @NewBooking_ID WHERE BookingHistoryID = @BookingHistoryID \n";
            _commandLine += "\n";
            _commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @BookingHistoryID\n";
            _commandLine += " END \n";
            _commandLine += " else \n";
            _commandLine += " BEGIN \n";
            _commandLine += "if (@Date is null)  set @Date = getDate()\n";
            _commandLine += "\n";
            // Inserting through SELECT ... FROM Booking adds a row only when a booking with
            // @OldBooking_ID exists; when none does, nothing is inserted.
            _commandLine += "INSERT INTO BookingHistory (OriginalBooking_ID, NewBooking_ID, OldBooking_ID, [User_ID], [Date], OnPatientsDemand, Reason, Type)\n";
            _commandLine += "--VALUES( @OriginalBooking_ID, @NewBooking_ID, @OldBooking_ID, @User_ID, @Date, @OnPatientsDemand, @Reason, @Type)\n";
            _commandLine += "SELECT @OriginalBooking_ID, @NewBooking_ID, @OldBooking_ID, @User_ID, @Date, @OnPatientsDemand, @Reason, @Type\n";
            _commandLine += "FROM Booking\n";
            _commandLine += "WHERE BookingID = @OldBooking_ID\n";
            _commandLine += "\n";
            _commandLine += "--WHERE OldBooking_ID IN (SELECT BookingID FROM Booking WHERE BookingID = @OldBooking_ID AND TS_Booking = @TS_Booking)\n";
            _commandLine += "\n";
            _commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @@Identity\n";
            _commandLine += " END \n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds a parameterless procedure that returns five result sets in fixed order: all rows
        /// of Material, Liner, Bonding and Etch, then each treatment code's id and full name.
        /// Callers read the sets by position.
        /// </summary>
        [OpusDB("SelectMaterialBondingColor", 2161, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1184)]
        public SP SelectMaterialBondingColor1184()
        {
            SP sp = new SP("SelectMaterialBondingColor", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1184);
            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectMaterialBondingColor]\n";
            _commandLine += "AS\n";
            _commandLine += "    SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "    -- Insert statements for procedure here\n";
            _commandLine += "    SELECT * FROM Material\n";
            _commandLine += "    SELECT * FROM Liner\n";
            _commandLine += "\tSELECT * FROM Bonding\n";
            _commandLine += "\tSELECT * FROM Etch\n";
            _commandLine += "    select TreatmentCodeID, FullName from TreatmentCode \n";

            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
