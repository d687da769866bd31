/*
 * Four builders on OpusSP each write the text of a SQL Server CREATE PROCEDURE script and return
 * it in an SP object carrying the procedure name, app version and a number. The OpusDB attribute
 * tags each builder with the same name and version. Every builder empties the shared _commandLine
 * field, appends the script line by line, and then copies it into Cmd.CommandLine, so no other
 * builder may write that field in between. Two of the scripts insert into #EmptyBlocksWorkingHour
 * and #EmptyBlocksEmployee, and the first also reads #EmptyBlocksResource. None of the scripts
 * creates these temp tables, so the calling session must create them before it runs the
 * procedures.
 */
using System;
using OPUS.Main;
using static OPUS.DataAccess.DBManager;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The generated procedure cuts each empty resource block in #EmptyBlocksResource down to
        /// every active work period of the same resource that it overlaps. It inserts the result as
        /// one row per employee, resource and interval, with a NULL PRIDE.
        /// </summary>
        [OpusDB("SelectEmptyWorkingHour", 2296, OpusAppVer.Opus60, 1209, OPUS.Main.OpusBuild.General)]
        public SP SelectEmptyWorkingHour()
        {
            // The last constructor argument is left empty here. The script text is attached later
            // through CommandLine.
            SP Cmd = new SP("SelectEmptyWorkingHour", OpusAppVer.Opus60, 1209, "");
            // _commandLine is a field, so it must be reset first or the previous builder's script
            // would stay in front of this one.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectEmptyWorkingHour]\n";
            _commandLine += "@StartDate smalldatetime,\n";
            _commandLine += "@EndDate smalldatetime,\n";
            _commandLine += "@Employee_ID varchar(500),\n";
            _commandLine += "@_employeeID int,\n";
            _commandLine += "@AcceptRecall bit\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // The CREATE TABLE line is commented out in the script, so the target temp table has
            // to exist in the caller's session already.
            _commandLine += "--CREATE TABLE #EmptyBlocks (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The two branches differ only in the AcceptRecall test. When @AcceptRecall is 1, only
            // work periods with AcceptRecall = 1 qualify. Any other value, including NULL, takes
            // the else branch, where the flag is not checked at all.
            _commandLine += "if(@AcceptRecall = 1)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tInsert INTO  #EmptyBlocksWorkingHour \n";
            // DISTINCT collapses identical rows, for example when duplicate entries in
            // #EmptyBlocksResource would clip to the same interval.
            _commandLine += "\tSELECT DISTINCT WorkPeriod.Employee_ID,#EmptyBlocksResource.Resource_ID,\n";
            _commandLine += "\tCASE \n";
            // The later start and the earlier end give the intersection of the two intervals. A
            // block from 08:00 to 12:00 and a work period from 10:00 to 16:00 give 10:00 to 12:00.
            _commandLine += "\t\tWHEN #EmptyBlocksResource.PeriodStart > WorkPeriod.PeriodStart THEN #EmptyBlocksResource.PeriodStart\n";
            _commandLine += "\t\tELSE WorkPeriod.PeriodStart \n";
            _commandLine += "\tEND  AS PeriodStart,\n";
            _commandLine += "\tCASE \n";
            _commandLine += "\t\tWHEN #EmptyBlocksResource.PeriodEnd < WorkPeriod.PeriodEnd THEN #EmptyBlocksResource.PeriodEnd\n";
            _commandLine += "\t\tELSE WorkPeriod.PeriodEnd \n";
            _commandLine += "\tEND AS PeriodEnd,NULL as PRIDE\n";
            _commandLine += "\tFROM #EmptyBlocksResource inner JOIN WorkPeriod\n";
            // Four overlap cases: resource block inside the work period, block starting inside it,
            // block ending inside it, and block covering it. The else branch uses the same four
            // cases.
            _commandLine += "\tON ((#EmptyBlocksResource.PeriodStart >= WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodEND <= WorkPeriod.PeriodEND)\n";
            _commandLine += "\tOR (#EmptyBlocksResource.PeriodStart > WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodStart < WorkPeriod.PeriodEND)\n";
            _commandLine += "\tOR (#EmptyBlocksResource.PeriodEnd > WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodEnd < WorkPeriod.PeriodEND)\n";
            _commandLine += "\tOR (#EmptyBlocksResource.PeriodStart <= WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodEnd >= WorkPeriod.PeriodEND))\n";
            _commandLine += "\tAND #EmptyBlocksResource.Resource_ID = WorkPeriod.Resource_ID\n";
            // The date window tests only the work period's start, inclusive at both ends. A period
            // that starts before @StartDate is left out even if it runs into the window.
            _commandLine += "\tWHERE WorkPeriod.PeriodStart Between @StartDate and @EndDate AND WorkPeriod.STATUS = 1 AND WorkPeriod.AcceptRecall = @AcceptRecall\n";
            // @_employeeID works as a switch. With 1, only employees in the comma list parsed by
            // dbo.GetArrayList count. With 0, every employee counts. With any other value, no row
            // matches.
            _commandLine += "\tAND ((WorkPeriod.Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tInsert INTO  #EmptyBlocksWorkingHour \n";
            _commandLine += "\tSELECT DISTINCT WorkPeriod.Employee_ID,#EmptyBlocksResource.Resource_ID,\n";
            _commandLine += "\tCASE \n";
            _commandLine += "\t\tWHEN #EmptyBlocksResource.PeriodStart > WorkPeriod.PeriodStart THEN #EmptyBlocksResource.PeriodStart\n";
            _commandLine += "\t\tELSE WorkPeriod.PeriodStart \n";
            _commandLine += "\tEND  AS PeriodStart,\n";
            _commandLine += "\tCASE \n";
            _commandLine += "\t\tWHEN #EmptyBlocksResource.PeriodEnd < WorkPeriod.PeriodEnd THEN #EmptyBlocksResource.PeriodEnd\n";
            _commandLine += "\t\tELSE WorkPeriod.PeriodEnd \n";
            _commandLine += "\tEND  AS PeriodEnd,NULL as PRIDE\n";
            _commandLine += "\tFROM #EmptyBlocksResource inner JOIN WorkPeriod\n";
            _commandLine += "\tON ((#EmptyBlocksResource.PeriodStart >= WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodEND <= WorkPeriod.PeriodEND)\n";
            _commandLine += "\tOR (#EmptyBlocksResource.PeriodStart > WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodStart < WorkPeriod.PeriodEND)\n";
            _commandLine += "\tOR (#EmptyBlocksResource.PeriodEnd > WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodEnd < WorkPeriod.PeriodEND)\n";
            _commandLine += "\tOR (#EmptyBlocksResource.PeriodStart <= WorkPeriod.PeriodStart AND #EmptyBlocksResource.PeriodEnd >= WorkPeriod.PeriodEND))\n";
            _commandLine += "\tAND #EmptyBlocksResource.Resource_ID = WorkPeriod.Resource_ID\n";
            // Same filter as the AcceptRecall branch, minus the AcceptRecall test.
            _commandLine += "\tWHERE WorkPeriod.PeriodStart Between @StartDate and @EndDate AND WorkPeriod.STATUS = 1\n";
            _commandLine += "\tAND ((WorkPeriod.Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "END\n";
            Cmd.CommandLine = _commandLine;
            return Cmd;
        }

        [OpusDB("SelectEmptyEmployee", 2297, OpusAppVer.Opus60, 1331, OPUS.Main.OpusBuild.General)]
        public SP SelectEmptyEmployee()
        {
            // The number differs from the other builders. Otherwise the setup matches
            // SelectEmptyWorkingHour.
            SP Cmd = new SP("SelectEmptyEmployee", OpusAppVer.Opus60, 1331, "");
            _commandLine = "";
            _commandLine += "            \n";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectEmptyEmployee]\n";
            _commandLine += "@StartDate smalldatetime,\n";
            _commandLine += "@EndDate smalldatetime,\n";
            _commandLine += "@Employee_ID varchar(500),\n";
            _commandLine += "@_employeeID int,\n";
            // Because of the default, callers may omit @MinimumMinutes.
            _commandLine += "@MinimumMinutes int = 0\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "--CREATE TABLE #EmptyBlocks (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "\n";
            _commandLine += "--Hämta tomma block för de valda employee som har bokningar i perioden\n";
            // The cursor merges two event streams. Type 1 rows carry booking ends and Type 2 rows
            // carry booking starts. Both streams use the same filter, so every booking adds
            // exactly one row of each type.
            _commandLine += "DECLARE _cursor CURSOR FOR\n";
            _commandLine += "\n";
            // For bookings with a Recall_GUID the end is pushed later by @MinimumMinutes and the
            // start below pulled earlier, so recall bookings reserve a margin on both sides; with
            // the default 0 nothing moves. A booking qualifies if any part of it overlaps the
            // period, also one that covers the whole period.
            _commandLine += "Select 1 AS Type,  CASE WHEN Recall_GUID IS NULL THEN PeriodEnd ELSE DATEADD ( mi , @MinimumMinutes, PeriodEnd ) END as PDATE  ,Employee_ID\n";
            _commandLine += "from ViewBookingPeriod\n";
            _commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
            _commandLine += "AND STATUS = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "\n";
            _commandLine += "UNION ALL\n";
            _commandLine += "\n";
            _commandLine += "Select 2 AS Type,  CASE WHEN Recall_GUID IS NULL THEN PeriodStart ELSE DATEADD ( mi , (@MinimumMinutes * -1), PeriodStart ) END as PDATE , Employee_ID\n";
            _commandLine += "from ViewBookingPeriod\n";
            _commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
            _commandLine += "AND STATUS = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "\n";
            // The loop relies on this order. It spots a new employee by comparing each row with
            // the previous one, and it finds gaps only between consecutive dates.
            _commandLine += "ORDER BY Employee_ID, PDate\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för att kontrollera att vi har samma antal start och end\n";
            _commandLine += "DECLARE @TypeStart int\n";
            _commandLine += "DECLARE @TypeEnd int\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för aktuell datarow\n";
            _commandLine += "DECLARE @CursorBlockDate datetime\n";
            _commandLine += "DECLARE @CursorType int\n";
            _commandLine += "DECLARE @CursorEmployeeID int\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för föregående datarow\n";
            _commandLine += "DECLARE @TempDate datetime\n";
            _commandLine += "DECLARE @TempEmployeeID int\n";
            _commandLine += "\n";
            // @TypeStart counts Type 1 (end) rows and @TypeEnd counts Type 2 (start) rows across
            // the whole cursor. They are equal after an end row only when every booking started so
            // far has also ended. Since each employee's rows balance, the counts do not need a
            // reset per employee.
            _commandLine += "\tSET @TypeStart = 0\n";
            _commandLine += "\tSET @TypeEnd = 0\n";
            _commandLine += "\tOPEN _cursor\n";
            // If the cursor returns no rows, the whole first pass is skipped, and the second pass
            // later gives the candidates full-window rows.
            _commandLine += "\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
            _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
            _commandLine += "\tBEGIN\t\n";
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
            // On the first row of a new employee, an open gap of the previous employee is closed
            // at @EndDate. A leading gap from @StartDate to the first event is written only when
            // that event is later than @StartDate. For example, with a window from 08:00 to 17:00
            // and bookings from 09:00 to 10:00 and 13:00 to 14:00, the first row, a start at
            // 09:00, writes 08:00 to 09:00.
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
            // A gap is written only when a gap is open and the next event is strictly later, so
            // back-to-back bookings give no zero-length rows. In the example, the end at 10:00
            // opens a gap because the counts are equal, and the start at 13:00 writes 10:00 to
            // 13:00.
            _commandLine += "\t\t\t\tif ((DATEDIFF(n, @TempDate, @CursorBlockDate) > 0) )\n";
            _commandLine += "\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
            _commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
            // Only an event that leaves no booking running opens a new gap. In the example, the
            // end at 14:00 opens one, and the code after the loop closes it as 14:00 to 17:00.
            _commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
            _commandLine += "\t\t\t\tBEGIN\t\n";
            _commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\tSET @TempEmployeeID = @CursorEmployeeID\n";
            _commandLine += "\t\t\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
            _commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
            // After the last row, an open gap for the final employee is closed at @EndDate.
            // Without an open gap, a trailing block runs from the last fetched date to @EndDate
            // when that date is before @EndDate.
            _commandLine += "\t\tif(NOT @TempDate IS NULL)\n";
            _commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @EndDate)\n";
            _commandLine += "\t\telse if ((DATEDIFF(n, @EndDate, @CursorBlockDate) < 0) )\n";
            _commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @CursorBlockDate, @EndDate)\n";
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
            // Second pass. The candidates are the IDs in @Employee_ID when @_employeeID is 1, and
            // otherwise every ActorID in EmployeeActor. Any candidate with a row already in
            // #EmptyBlocksEmployee is skipped, including rows that were there before the procedure
            // ran.
            _commandLine += "if( @_employeeID = 1)\n";
            _commandLine += "BEGIN\n";
            // The cursor is declared in both branches under the same name. Only one branch runs,
            // so the later OPEN refers to whichever was declared.
            _commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
            _commandLine += "\tSELECT IntValue FROM dbo.GetArrayList(@Employee_ID) WHERE IntValue NOT IN (SELECT Employee_ID from #EmptyBlocksEmployee)\n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
            _commandLine += "\tSELECT ActorID FROM EmployeeActor WHERE ActorID NOT IN (SELECT Employee_ID from #EmptyBlocksEmployee)\n";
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
            // Employees without any qualifying booking are treated as free for the whole window.
            _commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@IntValue, @StartDate, @EndDate)\n";
            _commandLine += "\t\t\tFETCH NEXT FROM _cursor2 INTO @IntValue\n";
            _commandLine += "\t\tEND  \n";
            _commandLine += "\tEND\t\n";
            _commandLine += "\tCLOSE _cursor2\n";
            _commandLine += "\n";
            _commandLine += "\tDEALLOCATE _cursor2\n";
            Cmd.CommandLine = _commandLine;
            return Cmd;
        }

        /// <summary>
        /// The generated procedure returns, for one employee, the distinct start times of active
        /// work periods with positive duration, ordered by start. Each row also carries
        /// PrePeriodStart. All filters are assembled as text and run through sp_executesql.
        /// </summary>
        [OpusDB("SelectWorkDayList", 2270, OpusAppVer.Opus60, 1253, OPUS.Main.OpusBuild.General)]
        public SP SelectWorkDayList()
        {
            SP Cmd = new SP("SelectWorkDayList", OpusAppVer.Opus60, 1253, "");
            _commandLine = "";
            _commandLine += "                 CREATE PROCEDURE dbo.SelectWorkDayList\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            // Employee and day count are embedded into the SQL text as literal numbers. @Resources
            // is passed to the dynamic batch as a real parameter.
            _commandLine += "@EmployeeID int = 0,\n";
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
            _commandLine += "DECLARE @Select varchar(1000)\n";
            _commandLine += "DECLARE @OrderBy varchar(50)\n";
            _commandLine += "DECLARE @Where varchar(500)\n";
            _commandLine += "DECLARE @SelectWorkDayList nvarchar(1000)\n";
            _commandLine += "\n";
            _commandLine += "SET @OrderBy = N' ORDER BY PeriodStart '\n";
            // Cuts @GetFromDate to midnight as text in year-month-day form, e.g. 2011-3-7 14:25
            // becomes '2011-3-7 00:00:00'. If @GetFromDate is NULL the text is NULL, and the
            // PrePeriodStart subquery below compares with NULL instead.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            _commandLine += "\n";
            // With an empty @Resources, @Where keeps only work periods without a resource, as the
            // PrePeriodStart subquery below does.
            _commandLine += "if (@Resources <> '')\n";
            _commandLine += "\tSET @Where = '  (Resource_ID IN (SELECT IntValue FROM dbo.GetArrayList(@Resources)) OR Resource_ID IS NULL ) '\n";
            _commandLine += "else\n";
            _commandLine += "\tSET @Where = '  (Resource_ID IS NULL) '\n";
            _commandLine += "\n";
            // Without a from-date there is no lower bound on PeriodStart.
            _commandLine += "if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            // The employee ID becomes part of the text through CAST. With the default 0, only work
            // periods with Employee_ID 0 match.
            _commandLine += "SET @Where = @Where + '    AND Status = 1 AND Duration > 0 AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
            _commandLine += "\n";
            // PrePeriodStart is the latest work period start before the from-date for the same
            // employee and resources, giving the caller the preceding working day; without a
            // from-date it is NULL.
            _commandLine += "SET @Select = N' SELECT DISTINCT PeriodStart, (SELECT TOP 1 PeriodStart FROM WorkPeriod WHERE  Status = 1 AND Duration > 0  AND  (Resource_ID IN (SELECT IntValue FROM dbo.GetArrayList(@Resources)) OR Resource_ID IS NULL )   AND PeriodStart < '  + ISNULL('''' + @FromDateText + '''', 'NULL') + '  AND WorkPeriod.Employee_ID = ' + + CAST(@EmployeeID as varchar(25)) + ' ORDER BY PeriodStart DESC ) AS PrePeriodStart FROM WorkPeriod '\n";
            _commandLine += "\n";
            // With @NoOfDays set, the derived table WP takes the first @NoOfDays matching rows by
            // start time, not the first @NoOfDays distinct days. The outer query keeps work
            // periods on the same year and day-of-year. For example, with @NoOfDays 3 and periods
            // on Monday at 08:00, Monday at 13:00, Tuesday and Wednesday, WP holds Monday, Monday
            // and Tuesday, so only Monday and Tuesday are returned.
            _commandLine += "if(@NoOfDays <> 0)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSET @Select = @Select + N', (Select TOP ' + CAST(@NoOfDays as varchar(3)) + ' DATEPART(year, PeriodStart) AS YEAR,DATEPART(dayofyear, PeriodStart) AS DAYOFYEAR from WORKPERIOD WHERE ' + @Where\n";
            // The fragment ends with AND so that @Where can be appended directly. @Where therefore
            // also filters the outer rows.
            _commandLine += "\tSET @Select = @Select + N' ORDER BY PeriodStart) as WP WHERE WP.YEAR = DATEPART(year, WorkPeriod.PeriodStart) AND WP.DAYOFYEAR = DATEPART(dayofyear, WorkPeriod.PeriodStart) AND' \n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            // The trailing AND here does the same job when there is no day limit.
            _commandLine += "\tSET @Select = @Select + N' WHERE Status = 1 AND'\n";
            _commandLine += "\n";
            _commandLine += "SET @SelectWorkDayList =  @Select + @Where + @OrderBy\n";
            _commandLine += "\n";
            _commandLine += "--print @SelectWorkDayList\n";
            // Both @Where and the PrePeriodStart subquery refer to @Resources by name inside the
            // dynamic text. The dynamic batch would therefore fail if @Resources were not declared
            // and passed here.
            _commandLine += "EXEC sp_executesql @SelectWorkDayList, N'@Resources varchar(500)', @Resources\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
            Cmd.CommandLine = _commandLine;
            return Cmd;
        }

        /// <summary>
        /// The generated procedure first returns the work period list from SelectWorkPeriodList. If
        /// requested, it then returns the joined Resource rows, followed by two SchemaBatch result
        /// sets. Callers reading the result sets by position depend on this order.
        /// </summary>
        [OpusDB("SelectWorkPeriodDynamic", 2280, OpusAppVer.Opus71, 2958, OPUS.Main.OpusBuild.General)]
        public SP SelectWorkPeriodDynamic()
        {
            SP Cmd = new SP("SelectWorkPeriodDynamic", OpusAppVer.Opus71, 2958, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodDynamic\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@SchemaBatch bit = 0,\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null,\n";
            _commandLine += "@EmployeeID varchar(500) =  '',\n";
            _commandLine += "@NoOfDays int = 0,\n";
            _commandLine += "@Resources varchar(600)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tWorkPeriod\talways \n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "Table    SchemaBatch  optional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "DECLARE @Select nvarchar(2000)\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Where varchar(1000)\n";
            _commandLine += "\n";
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            // The to-date is cut to 23:59:00 of its day, so 2011-3-7 09:10 becomes '2011-3-7
            // 23:59:00' and earlier periods that day fall inside the range.
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:00'\n";
            _commandLine += "\n";
            // Both branches restrict to the employee list in @EmployeeID and to positive
            // durations. A non-empty @Resources also keeps only listed resources or periods
            // without one. An empty @Resources applies no resource filter at all.
            _commandLine += "if (@Resources <> '')\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSET @Where = ' WHERE Duration > 0 AND (Resource_ID IN (SELECT IntValue FROM dbo.GetArrayList(@Resources)) OR Resource_ID IS NULL ) '\n";
            _commandLine += "\t\tSET @Where = @Where + '  AND WorkPeriod.Employee_ID IN (SELECT IntValue FROM dbo.GetArrayList(@EmployeeID))'\n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSET @Where = '  WHERE Duration > 0 AND WorkPeriod.Employee_ID  IN (SELECT IntValue FROM dbo.GetArrayList(@EmployeeID))'\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Both dates give a BETWEEN on PeriodStart. Only a from-date gives a lower bound on
            // PeriodStart. Only a to-date bounds PeriodEnd instead.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            // This call gets the raw parameters by position, not @Where, so its filtering depends
            // solely on SelectWorkPeriodList. The argument order must match that procedure's
            // parameters. @Where is used only by the optional sets below.
            _commandLine += "Exec SelectWorkPeriodList @GetFromDate, @GetToDate, @EmployeeID, @NoOfDays, @Resources\n";
            _commandLine += "\n";
            _commandLine += "if (@Resource  = 1)\t\n";
            _commandLine += "\tbegin\n";
            // @Where tests WorkPeriod columns such as Duration. Despite the LEFT JOIN, only
            // resources joined to a matching work period remain, one row per such period.
            _commandLine += "\t\tSET @Select = 'SELECT WorkPeriodID, ResourceID, ResourceName, [Description] FROM Resource LEFT JOIN WorkPeriod ON ResourceID = Resource_ID'\n";
            _commandLine += "\t\tSET @Select = @Select + @Where\n";
            // @Where refers to @Resources and @EmployeeID by name, so both must be declared and
            // passed to the dynamic batch.
            _commandLine += "\t\tEXEC sp_executesql @Select, N'@Resources varchar(600), @EmployeeID varchar(500)', @Resources, @EmployeeID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@SchemaBatch  = 1)\t\n";
            _commandLine += "\tbegin\n";
            // The first SchemaBatch set holds the batches that generated the matching work
            // periods, read through Generated_ID.
            _commandLine += "\t\tSET @Select = 'SELECT * FROM SchemaBatch WHERE SchemaBatchID IN (SELECT Generated_ID FROM WorkPeriod LEFT JOIN Resource ON ResourceID = Resource_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + @Where + ')'\n";
            _commandLine += "\t\tEXEC sp_executesql @Select, N'@Resources varchar(600), @EmployeeID varchar(500)', @Resources, @EmployeeID\n";
            _commandLine += "\n";
            // The second set uses the same filter but follows Deleted_ID, so it may contain
            // different batches than the first.
            _commandLine += "\t\tSET @Select = 'SELECT * FROM SchemaBatch WHERE SchemaBatchID IN (SELECT Deleted_ID FROM WorkPeriod LEFT JOIN Resource ON ResourceID = Resource_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + @Where + ')'\n";
            _commandLine += "\t\tEXEC sp_executesql @Select, N'@Resources varchar(600), @EmployeeID varchar(500)', @Resources, @EmployeeID\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\t\t\n";
            _commandLine += "RETURN\n";
            Cmd.CommandLine = _commandLine;
            return Cmd;
        }
    }
}
