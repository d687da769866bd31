/*
 * Builds the CREATE PROCEDURE text for four stored procedures and returns it in SP objects; none
 * of the methods runs SQL itself. Each method clears the shared _commandLine field, appends the
 * script line by line, copies the finished text into the SP's CommandLine and returns the SP.
 * Because the field is shared, one builder call must finish before another uses it. The OpusDB
 * attribute on each method repeats the name and version values passed to the SP constructor. One
 * script lists work periods through dynamic SQL; the other three find free time between bookings
 * and write it into temp tables that they expect to exist already.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// Builds the script for SelectWorkPeriodListCallcenter. The procedure assembles a WHERE
		/// clause from optional date bounds and a resource list, can narrow the rows to a number of
		/// distinct days, and runs the result as dynamic SQL.
		/// </summary>
		[OpusDB("SelectWorkPeriodListCallcenter", 2251, OpusAppVer.Opus70, 1753, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2962)]
		public SP SelectWorkPeriodListCallcenter2962()
		{
			SP sp = new SP("SelectWorkPeriodListCallcenter", OpusAppVer.Opus70, 1753, "", OpusAppVer.Opus71, 2962);
			
			// _commandLine is shared by every builder in the class; clearing it first keeps text
			// from an earlier call out of this script.
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodListCallcenter\n";
			// Both dates default to NULL and @NoOfDays to 0, so a caller may leave them out. A
			// NULL date drops its bound, and 0 skips the day limit.
			_commandLine += "@GetFromDate DateTime = null,\n";
			_commandLine += "@GetToDate DateTime = null,\n";
			_commandLine += "@NoOfDays int = 0,\n";
			_commandLine += "@Resources varchar(500)\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tWorkPeriod \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			_commandLine += "DECLARE @FromDateText varchar(25)\n";
			_commandLine += "DECLARE @ToDateText varchar(25)\n";
			_commandLine += "DECLARE @Select varchar(1000)\n";
			_commandLine += "DECLARE @OrderBy varchar(50)\n";
			_commandLine += "DECLARE @Where varchar(500)\n";
			_commandLine += "DECLARE @SelectWorkPeriodListCallcenter nvarchar(1000)\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "SET @OrderBy = N' ORDER BY PeriodStart, Duration DESC'\n";
			// Only the year, month and day of the input are kept, written without leading zeros,
			// and the time is replaced: month 3 and day 5 give a text ending in -3-5 00:00:00. A
			// NULL date makes the text NULL, but each text is only used when its date is set.
			_commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
			// The to-text ends at 23:59:00, so the to-day counts up to that minute instead of
			// being cut off at midnight.
			_commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:00'\n";
			_commandLine += "\n";
			// An empty @Resources skips the resource filter. A NULL @Resources also goes to ELSE,
			// because NULL <> '' is not true.
			_commandLine += "if (@Resources <> '')\n";
			_commandLine += "BEGIN\n";
			// @Resources stays as a name inside the string and is bound when sp_executesql
			// receives it as a parameter at the end. Both branches leave out rows whose Duration
			// is 0 or less.
			_commandLine += "\tSET @Where = ' Duration > 0 AND Resource_ID IN (SELECT IntValue FROM dbo.GetArrayList(@Resources)) '\n";
			_commandLine += "END\n";
			_commandLine += "ELSE\n";
			_commandLine += "BEGIN\n";
			_commandLine += "\tSET @Where =  ' Duration > 0 '\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			// With both dates the filter is PeriodStart between the two texts. With only a
			// from-date it is PeriodStart >=, and with only a to-date it compares PeriodEnd
			// instead. With neither date, no date condition is added. Each '''' adds one quote
			// character, which turns the date text into a SQL literal.
			_commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
			_commandLine += "\tSET @Where = @Where + ' AND PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
			_commandLine += "\n";
			_commandLine += "else if (not @GetFromDate is null)\n";
			_commandLine += "\tSET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
			_commandLine += "\t\n";
			_commandLine += "else if ( not @GetToDate is null)\n";
			_commandLine += "\tSET @Where = @Where + ' AND PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
			_commandLine += "\n";
			_commandLine += "--else\n";
			_commandLine += "\t--Nothing else\n";
			_commandLine += "\n";
			_commandLine += "SET @Select = N'SELECT * FROM WorkPeriod '\n";
			_commandLine += "\n";
			// A nonzero @NoOfDays cross-joins a derived table WP that holds TOP @NoOfDays distinct
			// (year, day-of-year) pairs from rows passing @Where, and keeps only WorkPeriod rows
			// on those days. The string ends in AND so that @Where can be appended a second time,
			// now filtering the outer rows.
			_commandLine += "if(@NoOfDays <> 0)\n";
			_commandLine += "BEGIN\n";
			_commandLine += "\tSET @Select = @Select + N', (Select TOP ' + CAST(@NoOfDays as varchar(3)) + ' DATEPART(year, PeriodStart) AS YEAR,DATEPART(dayofyear, PeriodStart) AS DAYOFYEAR from WORKPERIOD WHERE ' + @Where\n";
			_commandLine += "\tSET @Select = @Select + N' GROUP BY DATEPART(year, PeriodStart),DATEPART(dayofyear, PeriodStart)) as WP WHERE WP.YEAR = DATEPART(year, WorkPeriod.PeriodStart) AND WP.DAYOFYEAR = DATEPART(dayofyear, WorkPeriod.PeriodStart) AND' \n";
			_commandLine += "END\n";
			_commandLine += "else\n";
			// Without a day limit the clause is a plain WHERE, ready for @Where to follow.
			_commandLine += "\tSET @Select = @Select + N' WHERE'\n";
			_commandLine += "\n";
			// With no resources, no dates and @NoOfDays 0, the text becomes SELECT * FROM
			// WorkPeriod  WHERE Duration > 0  ORDER BY PeriodStart, Duration DESC.
			_commandLine += "SET @SelectWorkPeriodListCallcenter =  @Select + @Where + @OrderBy\n";
			_commandLine += "\n";
			// The parameter list declares @Resources for the dynamic batch, which is why the name
			// inside @Where resolves there.
			_commandLine += "EXEC sp_executesql @SelectWorkPeriodListCallcenter, N'@Resources varchar(500)', @Resources\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;

			return sp;

		}

		[OpusDB("SelectEmptyEmployee", 2297, OpusAppVer.Opus60, 1290, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1331)]
		public SP SelectEmptyEmployee1331()
		{
			SP sp = new SP("SelectEmptyEmployee", OpusAppVer.Opus60, 1290, "", OpusAppVer.Opus60, 1331);
			
			_commandLine = "";

			this._commandLine += "            \n";
			this._commandLine += "CREATE PROCEDURE [dbo].[SelectEmptyEmployee]\n";
			this._commandLine += "@StartDate smalldatetime,\n";
			this._commandLine += "@EndDate smalldatetime,\n";
			this._commandLine += "@Employee_ID varchar(500),\n";
			// @_employeeID works as a switch. 1 limits both passes to the ids in @Employee_ID. 0
			// takes every employee with bookings in the first pass and every ActorID in
			// EmployeeActor in the second.
			this._commandLine += "@_employeeID int,\n";
			this._commandLine += "@MinimumMinutes int = 0\n";
			this._commandLine += "AS \n";
			this._commandLine += "\n";
			this._commandLine += "SET NOCOUNT ON; \n";
			this._commandLine += "\n";
			this._commandLine += "--CREATE TABLE #EmptyBlocks (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
			this._commandLine += "\n";
			this._commandLine += "--Hämta tomma block för de valda employee som har bokningar i perioden\n";
			this._commandLine += "DECLARE _cursor CURSOR FOR\n";
			this._commandLine += "\n";
			// Type 1 is a booking end plus @MinimumMinutes, where free time can start. Type 2 is a
			// booking start minus @MinimumMinutes, where free time must stop. For example, a 10:00
			// to 11:00 booking with 15 minutes gives 11:15 and 09:45. UNION ALL keeps rows that
			// have the same type, time and employee, so the counts below stay balanced. A booking
			// qualifies if any part of it overlaps the period, also one that covers the whole period.
			this._commandLine += "Select 1 AS Type,  DATEADD ( mi , @MinimumMinutes, PeriodEnd )  as PDATE ,Employee_ID\n";
			this._commandLine += "from ViewBookingPeriod\n";
			this._commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
			this._commandLine += "AND STATUS = 1\n";
			this._commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
			this._commandLine += "\n";
			this._commandLine += "UNION ALL\n";
			this._commandLine += "\n";
			this._commandLine += "Select 2 AS Type, DATEADD ( mi , (@MinimumMinutes * -1), PeriodStart ) as PDATE , Employee_ID\n";
			this._commandLine += "from ViewBookingPeriod\n";
			this._commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
			this._commandLine += "AND STATUS = 1\n";
			this._commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
			this._commandLine += "\n";
			// The ORDER BY applies to the whole union, so each employee's points arrive together
			// and in time order; the gap logic below depends on this.
			this._commandLine += "ORDER BY Employee_ID, PDate\n";
			this._commandLine += "\n";
			this._commandLine += "--Variabler för att kontrollera att vi har samma antal start och end\n";
			// These counts are never reset between employees. Each booking adds one Type 1 row and
			// one Type 2 row for the same employee, so once all of an employee's rows are read,
			// the two counts are equal again.
			this._commandLine += "DECLARE @TypeStart int\n";
			this._commandLine += "DECLARE @TypeEnd int\n";
			this._commandLine += "\n";
			this._commandLine += "--Variabler för aktuell datarow\n";
			this._commandLine += "DECLARE @CursorBlockDate datetime\n";
			this._commandLine += "DECLARE @CursorType int\n";
			this._commandLine += "DECLARE @CursorEmployeeID int\n";
			this._commandLine += "\n";
			this._commandLine += "--Variabler för föregående datarow\n";
			this._commandLine += "DECLARE @TempDate datetime\n";
			this._commandLine += "DECLARE @TempEmployeeID int\n";
			this._commandLine += "\n";
			this._commandLine += "\tSET @TypeStart = 0\n";
			this._commandLine += "\tSET @TypeEnd = 0\n";
			this._commandLine += "\tOPEN _cursor\n";
			this._commandLine += "\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
			this._commandLine += "\tif(@@FETCH_STATUS = 0)\n";
			this._commandLine += "\tBEGIN\t\n";
			// Starting at 0 makes the first row differ from any nonzero Employee_ID, so that row
			// takes the new-employee branch.
			this._commandLine += "\t\tSET @TempEmployeeID = 0\n";
			this._commandLine += "\t\tWHILE (@@FETCH_STATUS = 0)\n";
			this._commandLine += "\t\tBEGIN\n";
			this._commandLine += "\t\t\tif(@CursorType = 1)\n";
			this._commandLine += "\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tSET @TypeStart = @TypeStart + 1\n";
			this._commandLine += "\t\t\tEND\n";
			this._commandLine += "\t\t\telse\n";
			this._commandLine += "\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tSET @TypeEnd = @TypeEnd + 1\n";
			this._commandLine += "\t\t\tEND\n";
			// On a new employee, any gap still open for the previous employee is closed at
			// @EndDate. Then, if the new employee's first point is later than @StartDate (DATEDIFF
			// in minutes above 0), the span from @StartDate to that point is written as free.
			this._commandLine += "\t\t\tif(@TempEmployeeID <> @CursorEmployeeID)\n";
			this._commandLine += "\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
			this._commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @EndDate)\n";
			this._commandLine += "\t\t\t\tSET @TempDate = NULL\n";
			this._commandLine += "\t\t\t\tif ((DATEDIFF(n, @StartDate, @CursorBlockDate) > 0) )\n";
			this._commandLine += "\t\t\t\tBEGIN\n";
			this._commandLine += "\n";
			this._commandLine += "\t\t\t\tif(@CursorBlockDate IS NULL)\n";
			this._commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorEmployeeID, @StartDate, @EndDate)\n";
			this._commandLine += "\t\t\t\telse \n";
			this._commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorEmployeeID, @StartDate, @CursorBlockDate)\n";
			this._commandLine += "\t\t\t\tEND\n";
			this._commandLine += "\t\t\tEND\n";
			this._commandLine += "\t\t\telse\n";
			this._commandLine += "\t\t\tBEGIN\n";
			// Within one employee, an open gap ends at this point if the point is later. A new gap
			// opens only when the two counts match, meaning every booking seen so far has ended.
			// With bookings 10:00 to 11:00 and 13:00 to 14:00 and 15 minutes, the points are
			// 09:45, 11:15, 12:45 and 14:15. A gap opens at 11:15, and 11:15 to 12:45 is written.
			this._commandLine += "\t\t\t\tif ((DATEDIFF(n, @TempDate, @CursorBlockDate) > 0) )\n";
			this._commandLine += "\t\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
			this._commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
			this._commandLine += "\t\t\t\tEND\n";
			this._commandLine += "\n";
			this._commandLine += "\t\t\t\tSET @TempDate = NULL\n";
			this._commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
			this._commandLine += "\t\t\t\tBEGIN\t\n";
			this._commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
			this._commandLine += "\t\t\t\tEND\n";
			this._commandLine += "\t\t\tEND\n";
			this._commandLine += "\t\t\tSET @TempEmployeeID = @CursorEmployeeID\n";
			this._commandLine += "\t\t\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
			this._commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
			// After the loop, a gap still open is closed at @EndDate. Otherwise the cursor
			// variables still hold the last row, because a fetch past the end leaves them
			// unchanged. If that point is before @EndDate, a block from it to @EndDate is written.
			this._commandLine += "\t\tif(NOT @TempDate IS NULL)\n";
			this._commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @EndDate)\n";
			this._commandLine += "\t\telse if ((DATEDIFF(n, @EndDate, @CursorBlockDate) < 0) )\n";
			this._commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @CursorBlockDate, @EndDate)\n";
			this._commandLine += "\t\t\n";
			this._commandLine += "\t\tSET @TempDate = NULL\n";
			this._commandLine += "\tEND\t\n";
			this._commandLine += "\tCLOSE _cursor\n";
			this._commandLine += "\tDEALLOCATE _cursor\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "--Hämta de employee som ej har några bokningar alls i perioden för valda employee\n";
			this._commandLine += "--------------------------------------------------------------------\n";
			this._commandLine += "\n";
			// In this second pass, anyone not yet in #EmptyBlocksEmployee had no qualifying
			// bookings, so each of them gets one block spanning the whole period. The NOT IN
			// checks every row in the temp table, including rows that were there before this call.
			this._commandLine += "if( @_employeeID = 1)\n";
			this._commandLine += "BEGIN\n";
			this._commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
			this._commandLine += "\tSELECT IntValue FROM dbo.GetArrayList(@Employee_ID) WHERE IntValue NOT IN (SELECT Employee_ID from #EmptyBlocksEmployee)\n";
			this._commandLine += "END\n";
			this._commandLine += "else\n";
			this._commandLine += "BEGIN\n";
			this._commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
			this._commandLine += "\tSELECT ActorID FROM EmployeeActor WHERE ActorID NOT IN (SELECT Employee_ID from #EmptyBlocksEmployee)\n";
			this._commandLine += "END\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE @IntValue int\n";
			this._commandLine += "\n";
			this._commandLine += "\tOPEN _cursor2\n";
			this._commandLine += "\tFETCH NEXT FROM _cursor2 INTO @IntValue\n";
			this._commandLine += "\tif(@@FETCH_STATUS = 0)\n";
			this._commandLine += "\tBEGIN\t\n";
			this._commandLine += "\t\tWHILE (@@FETCH_STATUS = 0)\n";
			this._commandLine += "\t\tBEGIN\n";
			this._commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@IntValue, @StartDate, @EndDate)\n";
			this._commandLine += "\t\t\tFETCH NEXT FROM _cursor2 INTO @IntValue\n";
			this._commandLine += "\t\tEND  \n";
			this._commandLine += "\tEND\t\n";
			this._commandLine += "\tCLOSE _cursor2\n";
			this._commandLine += "\n";
			this._commandLine += "\tDEALLOCATE _cursor2\n";

			sp.CommandLine = _commandLine;

			return sp;

		}

		/// <summary>
		/// Builds the earlier SelectEmptyResource script. The procedure collects booking edges per
		/// resource in #ResPeriod1 and removes edges that cancel out. It then turns each remaining
		/// Type 1 point and the next Type 2 point into a free block in #EmptyBlocksResource, a temp
		/// table it expects the caller to have created.
		/// </summary>
		[OpusDB("SelectEmptyResource", 2295, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1331)]
		public SP SelectEmptyResource1331()
		{
			SP sp = new SP("SelectEmptyResource", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1331);
			
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE [dbo].[SelectEmptyResource]\n";
			_commandLine += "@StartDate smalldatetime,\n";
			_commandLine += "@EndDate smalldatetime,\n";
			_commandLine += "@Resource_ID varchar(500),\n";
			_commandLine += "@_resourceID int,\n";
			_commandLine += "@MinimumMinutes int = 0\n";
			_commandLine += "AS \n";
			_commandLine += "\n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			// Four sets go into #ResPeriod1, all with helper 1: booking ends plus @MinimumMinutes
			// as Type 1, booking starts minus it as Type 2, and for every id in @Resource_ID a
			// Type 1 at @StartDate and a Type 2 at @EndDate that bound the period. UNION keeps one
			// row per distinct type, time and resource. The bounding rows come from the list even
			// when @_resourceID is 0.
			_commandLine += "SELECT * INTO #ResPeriod1 FROM\n";
			_commandLine += "(Select 1 AS Type, DATEADD ( mi , @MinimumMinutes, PeriodEnd ) as PDATE ,Resource_ID,1 as helper\n";
			_commandLine += "from ViewBookingPeriod\n";
			// A booking counts only when its start or its end falls between @StartDate and
			// @EndDate, both ends inclusive.
			_commandLine += "WHERE (PeriodStart Between @StartDate and @EndDate  OR  PeriodEnd Between @StartDate and @EndDate)\n";
			_commandLine += "AND STATUS = 1\n";
			_commandLine += "AND ((Resource_ID IN (SELECT * FROM dbo.GetArrayList(@Resource_ID)) AND @_resourceID = 1) OR @_resourceID = 0)\n";
			_commandLine += "UNION\n";
			_commandLine += "Select DISTINCT 1 AS Type, @StartDate ,IntValue,1 from\n";
			_commandLine += "(SELECT IntValue FROM dbo.GetArrayList(@Resource_ID)) as APA\n";
			_commandLine += "UNION\n";
			_commandLine += "Select DISTINCT 2 AS Type, @EndDate ,IntValue,1 from\n";
			_commandLine += "(SELECT IntValue FROM dbo.GetArrayList(@Resource_ID)) as APA\n";
			_commandLine += "UNION\n";
			_commandLine += "Select 2 AS Type, DATEADD ( mi , (@MinimumMinutes * -1), PeriodStart ) as PDATE , Resource_ID,1\n";
			_commandLine += "from ViewBookingPeriod\n";
			_commandLine += "WHERE (PeriodStart Between @StartDate and @EndDate  OR  PeriodEnd Between @StartDate and @EndDate)\n";
			_commandLine += "AND STATUS = 1\n";
			_commandLine += "AND ((Resource_ID IN (SELECT * FROM dbo.GetArrayList(@Resource_ID)) AND @_resourceID = 1) OR @_resourceID = 0))\n";
			_commandLine += "AS TABLE1\n";
			_commandLine += "\n";
			// A Type 1 and a Type 2 at the same time for one resource mark each other, so both
			// rows are removed. With 15 minutes, a booking ending at 11:00 and another starting at
			// 11:30 both give 11:15; removing them avoids a free block of zero length.
			_commandLine += "Update  #ResPeriod1 \n";
			_commandLine += "SET #ResPeriod1.helper = 0\n";
			_commandLine += "FROM #ResPeriod1  inner join #ResPeriod1 as b\n";
			_commandLine += "ON #ResPeriod1.PDATE = b.PDATE AND #ResPeriod1.Resource_ID = b.Resource_ID\n";
			_commandLine += "WHERE #ResPeriod1.TYPE <> b.TYPE\n";
			_commandLine += "\n";
			_commandLine += "DELETE #ResPeriod1 where #ResPeriod1.helper = 0\n";
			_commandLine += "\n";
			// The cursor needs Resource_ID then PDATE order so that each resource's points are
			// scanned as one time line.
			_commandLine += "DECLARE _cursor CURSOR FOR \n";
			_commandLine += "Select [Type],PDate,Resource_ID,helper from #ResPeriod1 Order by  Resource_ID,PDATE\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "--Variabler för aktuell datarow\n";
			_commandLine += "DECLARE @CursorBlockDate datetime\n";
			_commandLine += "DECLARE @CursorType int\n";
			_commandLine += "DECLARE @PrevCursorType int\n";
			_commandLine += "DECLARE @CursorResourceID int\n";
			_commandLine += "DECLARE @helper int\n";
			_commandLine += "DECLARE @noOfRowsToDelete int\n";
			_commandLine += "SET @PrevCursorType = 0\n";
			_commandLine += "SET @noOfRowsToDelete = 0\n";
			_commandLine += "\tOPEN _cursor\n";
			_commandLine += "\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorResourceID,@helper\n";
			_commandLine += "\tif(@@FETCH_STATUS = 0)\n";
			_commandLine += "\tBEGIN\t\n";
			_commandLine += "\t\tWHILE (@@FETCH_STATUS = 0)\t\n";
			_commandLine += "\t\tBEGIN\n";
			// The scan keeps Type 1 and Type 2 points alternating. A point of the same type as the
			// last kept one is marked and counted. Each later point of the other type is then
			// marked while the count is above 0, which undoes one level of nesting. With bounds at
			// 08:00 and 17:00, booking A from 09:00 to 12:00 and booking B from 10:00 to 11:00
			// inside it, the points 10:00 and 11:00 are marked, and 08:00, 09:00, 12:00 and 17:00
			// remain.
			_commandLine += "\t\t\tif(@CursorType = @PrevCursorType)\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tSET @helper = 0\n";
			// The update matches on type, time and resource; after the UNION there is at most one
			// such row.
			_commandLine += "\t\t\t\tUpdate #ResPeriod1 set helper = 0 WHERE [TYPE] = @CursorType AND PDATE = @CursorBlockDate AND Resource_ID = @CursorResourceID\n";
			_commandLine += "\t\t\t\tSet @noOfRowsToDelete = @noOfRowsToDelete + 1\n";
			_commandLine += "\t\t\tEND\n";
			_commandLine += "\t\t\tELSE\n";
			_commandLine += "\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\tif (@noOfRowsToDelete > 0)\n";
			_commandLine += "\t\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\t\tUpdate #ResPeriod1 set helper = 0 WHERE [TYPE] = @CursorType AND PDATE = @CursorBlockDate AND Resource_ID = @CursorResourceID\n";
			_commandLine += "\t\t\t\t\tSet @noOfRowsToDelete = @noOfRowsToDelete -1\n";
			_commandLine += "\t\t\t\tEND\n";
			_commandLine += "\t\t\t\tELSE\n";
			_commandLine += "\t\t\t\tBEGIN\n";
			_commandLine += "\t\t\t\t\tSET @PrevCursorType = @CursorType\n";
			_commandLine += "\t\t\t\tEND\n";
			_commandLine += "\t\t\tEND\n";
			_commandLine += "\t\t\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorResourceID,@helper\n";
			_commandLine += "\t\tEND \n";
			_commandLine += "\tEND\t\n";
			_commandLine += "\tCLOSE _cursor\n";
			_commandLine += "\tDEALLOCATE _cursor\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "DELETE #ResPeriod1 where #ResPeriod1.helper = 0\n";
			_commandLine += "\n";
			// Columns are filled by position: a NULL Employee_ID, the resource, the start, the end
			// and a NULL fifth column. #EmptyBlocksResource therefore needs five matching columns.
			_commandLine += "INSERT INTO #EmptyBlocksResource\n";
			_commandLine += "Select CAST(NULL as int) as Employee_ID  ,Resource_ID,PDATE as PeriodStart, \n";
			// Each remaining Type 1 point starts a free block. The block ends at the earliest Type
			// 2 point of the same resource at or after it.
			_commandLine += "(Select Top 1 PDATE  from #ResPeriod1 as AA where AA.PDATE >= #ResPeriod1.PDATE AND AA.[TYPE] = 2 AND AA.Resource_ID = #ResPeriod1.Resource_ID order by AA.PDATE) \n";
			// When a resource has no Type 2 point at or after the start, the subquery yields NULL
			// and the block gets no end.
			_commandLine += "AS PeriodEnd,NULL\n";
			_commandLine += "from #ResPeriod1 \n";
			_commandLine += "where #ResPeriod1.[TYPE] = 1\n";
			_commandLine += "ORDER BY PDATE\n";

			sp.CommandLine = _commandLine;

			return sp;

		}

		[OpusDB("SelectEmptyResource", 2295, OpusAppVer.Opus60, 1331, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2097)]
		public SP SelectEmptyResource()
		{
			SP sp = new SP("SelectEmptyResource", OpusAppVer.Opus60, 1331, "", OpusAppVer.Opus71, 2097);
			
			_commandLine = "";

			this._commandLine += "CREATE  PROCEDURE [dbo].[SelectEmptyResource]\n";
			this._commandLine += "@StartDate smalldatetime,\n";
			this._commandLine += "@EndDate smalldatetime,\n";
			this._commandLine += "@Resource_ID varchar(500),\n";
			this._commandLine += "@_resourceID int,\n";
			this._commandLine += "@MinimumMinutes int = 0\n";
			this._commandLine += "AS \n";
			this._commandLine += "\n";
			this._commandLine += "SET NOCOUNT ON; \n";
			this._commandLine += "\n";
			this._commandLine += "SELECT * INTO #ResPeriod1 FROM\n";
			// Without a Recall_GUID the raw PeriodEnd is used. With 15 minutes, a booking ending
			// at 11:00 gives 11:00 when Recall_GUID is NULL and 11:15 otherwise. The Type 2 rows
			// below handle PeriodStart the same way.
			this._commandLine += "(Select 1 AS Type, CASE WHEN Recall_GUID IS NULL THEN PeriodEnd ELSE DATEADD ( mi , @MinimumMinutes, PeriodEnd ) END as PDATE ,Resource_ID,1 as helper\n";
			this._commandLine += "from ViewBookingPeriod\n";
			this._commandLine += "WHERE (PeriodStart Between @StartDate and @EndDate  OR  PeriodEnd Between @StartDate and @EndDate)\n";
			this._commandLine += "AND STATUS = 1\n";
			this._commandLine += "AND ((Resource_ID IN (SELECT * FROM dbo.GetArrayList(@Resource_ID)) AND @_resourceID = 1) OR @_resourceID = 0)\n";
			this._commandLine += "UNION\n";
			this._commandLine += "Select DISTINCT 1 AS Type, @StartDate ,IntValue,1 from\n";
			this._commandLine += "(SELECT IntValue FROM dbo.GetArrayList(@Resource_ID)) as APA\n";
			this._commandLine += "UNION\n";
			this._commandLine += "Select DISTINCT 2 AS Type, @EndDate ,IntValue,1 from\n";
			this._commandLine += "(SELECT IntValue FROM dbo.GetArrayList(@Resource_ID)) as APA\n";
			this._commandLine += "UNION\n";
			this._commandLine += "Select 2 AS Type, CASE WHEN Recall_GUID IS NULL THEN PeriodStart ELSE DATEADD ( mi , (@MinimumMinutes * -1), PeriodStart ) END as PDATE , Resource_ID,1\n";
			this._commandLine += "from ViewBookingPeriod\n";
			this._commandLine += "WHERE (PeriodStart Between @StartDate and @EndDate  OR  PeriodEnd Between @StartDate and @EndDate)\n";
			this._commandLine += "AND STATUS = 1\n";
			this._commandLine += "AND ((Resource_ID IN (SELECT * FROM dbo.GetArrayList(@Resource_ID)) AND @_resourceID = 1) OR @_resourceID = 0))\n";
			this._commandLine += "AS TABLE1\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "Update  #ResPeriod1 \n";
			this._commandLine += "SET #ResPeriod1.helper = 0\n";
			this._commandLine += "FROM #ResPeriod1  inner join #ResPeriod1 as b\n";
			this._commandLine += "ON #ResPeriod1.PDATE = b.PDATE AND \n";
			this._commandLine += "#ResPeriod1.Resource_ID = b.Resource_ID \n";
			this._commandLine += "WHERE #ResPeriod1.TYPE <> b.TYPE\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "DELETE #ResPeriod1 where #ResPeriod1.helper = 0\n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE _cursor CURSOR FOR \n";
			this._commandLine += "Select [Type],PDate,Resource_ID,helper from #ResPeriod1 Order by  Resource_ID,PDATE\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "--Variabler för aktuell datarow\n";
			this._commandLine += "DECLARE @CursorBlockDate datetime\n";
			this._commandLine += "DECLARE @CursorType int\n";
			this._commandLine += "DECLARE @PrevCursorType int\n";
			this._commandLine += "DECLARE @PrevResID int\n";
			this._commandLine += "DECLARE @CursorResourceID int\n";
			this._commandLine += "DECLARE @helper int\n";
			this._commandLine += "DECLARE @noOfRowsToDelete int\n";
			this._commandLine += "SET @PrevCursorType = 0\n";
			this._commandLine += "SET @noOfRowsToDelete = 0\n";
			this._commandLine += "\tOPEN _cursor\n";
			this._commandLine += "\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorResourceID,@helper\n";
			// The IF guards only the SET. The BEGIN block after it runs in any case, and its WHILE
			// does nothing when the first fetch found no row.
			this._commandLine += "\tif(@@FETCH_STATUS = 0)\n";
			this._commandLine += "\tSET @PrevResID = @CursorResourceID\n";
			this._commandLine += "\tBEGIN\t\n";
			this._commandLine += "\t\tWHILE (@@FETCH_STATUS = 0)\t\n";
			this._commandLine += "\t\tBEGIN\n";
			// On a new resource, the last kept type and the pending count start over, so edges
			// left open on one resource do not mark points of the next. Each resource's first
			// point is therefore kept, since no type equals 0.
			this._commandLine += "\t\tIF (NOT @PrevResID = @CursorResourceID)\n";
			this._commandLine += "\t\tBEGIN\n";
			this._commandLine += "\t\tSET @PrevCursorType = 0\n";
			this._commandLine += "\t\tSET @noOfRowsToDelete = 0\n";
			this._commandLine += "\t\tSET @PrevResID = @CursorResourceID\n";
			this._commandLine += "\t\tEND\n";
			this._commandLine += "\t\t\tif(@CursorType = @PrevCursorType)\n";
			this._commandLine += "\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tSET @helper = 0\n";
			this._commandLine += "\t\t\t\tUpdate #ResPeriod1 set helper = 0 WHERE [TYPE] = @CursorType AND PDATE = @CursorBlockDate AND Resource_ID = @CursorResourceID\n";
			this._commandLine += "\t\t\t\tSet @noOfRowsToDelete = @noOfRowsToDelete + 1\n";
			this._commandLine += "\t\t\tEND\n";
			this._commandLine += "\t\t\tELSE\n";
			this._commandLine += "\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tif (@noOfRowsToDelete > 0)\n";
			this._commandLine += "\t\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\t\tUpdate #ResPeriod1 set helper = 0 WHERE [TYPE] = @CursorType AND PDATE = @CursorBlockDate AND Resource_ID = @CursorResourceID\n";
			this._commandLine += "\t\t\t\t\tSet @noOfRowsToDelete = @noOfRowsToDelete -1\n";
			this._commandLine += "\t\t\t\tEND\n";
			this._commandLine += "\t\t\t\tELSE\n";
			this._commandLine += "\t\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\t\tSET @PrevCursorType = @CursorType\n";
			this._commandLine += "\t\t\t\tEND\n";
			this._commandLine += "\t\t\tEND\n";
			this._commandLine += "\t\t\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorResourceID,@helper\n";
			this._commandLine += "\t\tEND \n";
			this._commandLine += "\tEND\t\n";
			this._commandLine += "\tCLOSE _cursor\n";
			this._commandLine += "\tDEALLOCATE _cursor\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "DELETE #ResPeriod1 where #ResPeriod1.helper = 0\n";
			this._commandLine += "\n";
			this._commandLine += "INSERT INTO #EmptyBlocksResource\n";
			this._commandLine += "Select CAST(NULL as int) as Employee_ID  ,Resource_ID,PDATE as PeriodStart, \n";
			this._commandLine += "(Select Top 1 PDATE  from #ResPeriod1 as AA where AA.PDATE >= #ResPeriod1.PDATE AND AA.[TYPE] = 2 \n";
			this._commandLine += "AND AA.Resource_ID = #ResPeriod1.Resource_ID\n";
			this._commandLine += "order by  AA.Resource_ID,AA.PDATE) \n";
			this._commandLine += "AS PeriodEnd,NULL\n";
			this._commandLine += "from #ResPeriod1 \n";
			this._commandLine += "where #ResPeriod1.[TYPE] = 1\n";
			this._commandLine += "ORDER BY Resource_ID,PDATE\t\t\t\n";

			sp.CommandLine = _commandLine;

			return sp;

		}
	}
}
