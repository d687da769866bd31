/*
 * Builds, as one string, the T-SQL script of a stored procedure that finds free time gaps of at
 * least @SearchDuration minutes inside a search window, and returns it wrapped in an SP object;
 * nothing is executed here. The script sweeps period start and end points, ordered by person and
 * time, and writes each gap per employee into #EmptyBlocks. When @CheckResource is set, each gap
 * of a listed employee becomes a new, narrower window for a second sweep over that employee's
 * linked resources, which writes into #EmptyBlocksResource. A dynamic SELECT at the end returns
 * one of the two temp tables, and both are then dropped.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
  partial class OpusSP
  {

    #region SelectAppointmentEmptyBlockList
    /// <summary>
    /// Registers the procedure under the name SelectAppointmentEmptyBlockList, with app version
    /// Opus60 and build General; the other numeric arguments are passed as they stand.
    /// </summary>
    [OpusDB("SelectAppointmentEmptyBlockList",
      2290, OpusAppVer.Opus60, 1122, OPUS.Main.OpusBuild.General)]
    public SP SelectAppointmentEmptyBlockList()
    {
      // The SP object carries the procedure name and version; its CommandLine is filled in only
      // after the whole script has been built.
      SP newSP = new SP("SelectAppointmentEmptyBlockList",
        OpusAppVer.Opus60, 0, "");

      // _commandLine is a class field that every later line appends to with +=, so it must be
      // emptied first or text from an earlier build would stay in front of this script.
      _commandLine = "";

      _commandLine += "CREATE PROCEDURE dbo.SelectAppointmentEmptyBlockList\n";
      _commandLine += "/* Search conditions */\n";
      // Duration in minutes; it is compared with minute-of-day differences between the two ends of
      // a gap that falls within one calendar day.
      _commandLine += "@SearchDuration int,\n";
      // Only changes the sort direction of the resource result near the end of the script.
      _commandLine += "@SearchForward bit,\n";
      _commandLine += "@SearchFromDate smalldatetime,\n";
      _commandLine += "@SearchToDate smalldatetime,\n";
      // Comma-separated employee IDs; spaces are stripped before matching, and the list only
      // filters output, not which employees are swept.
      _commandLine += "@EmployeeID varchar(500),\n";
      _commandLine += "@ExcludeBookingID int,\n";
      // Defaults to 1, so the resource step runs unless the caller passes 0.
      _commandLine += "@CheckResource bit = 1\n";
      _commandLine += "AS \n";
      _commandLine += "\n";
      // Stops row-count messages from the many INSERTs being sent to the client ahead of the
      // result set.
      _commandLine += "SET NOCOUNT ON; \n";
      _commandLine += "\n";
      _commandLine += "/* Cursor variables */\n";
      // Cursor targets. The employee sweep fills @CursorEmployeeID; the resource sweep fills
      // @CursorResourceID and reuses the block date, type and period variables.
      _commandLine += "DECLARE @CursorEmployeeID int\n";
      _commandLine += "DECLARE @CursorBlockDate smalldatetime\n";
      _commandLine += "DECLARE @CursorType int\n";
      _commandLine += "DECLARE @CursorPeriodID int\n";
      _commandLine += "DECLARE @CursorResourceID int\n";
      _commandLine += "DECLARE @CursorStartDate smalldatetime\n";
      _commandLine += "DECLARE @CursorEndDate smalldatetime\n";
      _commandLine += "\n";
      _commandLine += "/* Temporary variables */\n";
      _commandLine += "DECLARE @SQLString nvarchar(4000)\n";
      _commandLine += "DECLARE @SQLOrderBy varchar(100)\n";
      // Running counts of start rows (Type 1) and end rows (Type 2) seen so far; a gap may open
      // only when the two counts are equal, meaning every period seen so far has ended.
      _commandLine += "DECLARE @TypeStart int\n";
      _commandLine += "DECLARE @TypeEnd int\n";
      _commandLine += "/* Temporary variables: Values from last cursor to be compared with current cursor */\n";
      // @TempDate holds the start of a gap that is open and not yet written; NULL means no gap is
      // pending. Like every variable declared without a value, it starts as NULL.
      _commandLine += "DECLARE @TempDate smalldatetime\n";
      _commandLine += "DECLARE @TempEmployeeID int\n";
      _commandLine += "DECLARE @TempResourceID int\n";
      _commandLine += "\n";
      // One row per free gap found for an employee, before any filtering by @EmployeeID.
      _commandLine += "CREATE TABLE #EmptyBlocks (EmployeeID int, StartDate smalldatetime, EndDate smalldatetime)\n";

      // The two branches declare the same cursor and differ only in the exclusion filter. A NULL
      // or non-positive @ExcludeBookingID takes the ELSE branch, because NULL > 0 is not true.
      _commandLine += "\t\tif(@ExcludeBookingID > 0)\n";
      _commandLine += "\tBEGIN\n";
      _commandLine += "\t\tDECLARE Period_cursor CURSOR FOR\n";
      // The date filters belong to the LEFT JOIN's ON clause, not to a WHERE, so every actor
      // appears at least once; an actor with no matching period yields a row with NULL BlockDate,
      // which the loop treats as fully free.
      _commandLine += "\t\tSELECT ActorID, PeriodStart AS BlockDate, 1 AS Type, PeriodID FROM EmployeeActor LEFT JOIN Period ON ActorID = Employee_ID \n";
      _commandLine += "\t\t/* Date between  time of StartAtDate and 23:59 time of the StartAtDate */ \n";
      // A period matches if it starts inside the window or if it began earlier and is still
      // running at @SearchFromDate.
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      // Periods of the excluded booking are ignored, so the time that booking holds counts as
      // free.
      _commandLine += "\t\tAND Booking_ID <> @ExcludeBookingID\n";
      // Only periods of bookings with Status 1 and Busy 1 that overlap the window block time.
      _commandLine += "\t\tAND Booking_ID IN (SELECT BookingID FROM Booking \n";
      _commandLine += "\t\tWHERE Booking.Status = 1 AND Booking.Busy = 1  \n";
      _commandLine += "\t\tAND ([Start] BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN [Start] AND [End]))\n";
      // UNION merges start points (Type 1) and end points (Type 2) into one stream; the ORDER BY
      // then puts each employee's points in time order, which the sweep depends on.
      _commandLine += "\t\tUNION\n";
      _commandLine += "\t\tSELECT ActorID, PeriodEnd AS BlockDate, 2 AS Type, PeriodID FROM EmployeeActor LEFT JOIN Period ON ActorID = Employee_ID\n";
      _commandLine += "\t\t/* Date between  time of StartAtDate and 23:59 time of the StartAtDate */ \n";
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      _commandLine += "\t\tAND Booking_ID <> @ExcludeBookingID\n";
      _commandLine += "\t\tAND Booking_ID IN (SELECT BookingID FROM Booking \n";
      _commandLine += "\t\tWHERE Booking.Status = 1 AND Booking.Busy = 1\n";
      _commandLine += "\t\tAND ([Start] BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN [Start] AND [End]))\n";
      // Rows are grouped by ActorID because the loop detects a new employee by comparing with the
      // previous row's ID. NULL block dates sort first within an actor.
      _commandLine += "\t\tORDER BY ActorID, BlockDate ASC\n";
      _commandLine += "\tEND\n";
      _commandLine += "\tELSE\n";
      _commandLine += "\tBEGIN\n";
      _commandLine += "\t\tDECLARE Period_cursor CURSOR FOR\n";
      _commandLine += "\t\tSELECT ActorID, PeriodStart AS BlockDate, 1 AS Type, PeriodID FROM EmployeeActor LEFT JOIN Period ON ActorID = Employee_ID \n";
      _commandLine += "\t\t/* Date between  time of StartAtDate and 23:59 time of the StartAtDate */ \n";
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      _commandLine += "\t\tAND Booking_ID IN (SELECT BookingID FROM Booking \n";
      _commandLine += "\t\tWHERE Booking.Status = 1 AND Booking.Busy = 1\n";
      _commandLine += "\t\tAND ([Start] BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN [Start] AND [End]))\n";
      _commandLine += "\t\tUNION\n";
      _commandLine += "\t\tSELECT ActorID, PeriodEnd AS BlockDate, 2 AS Type, PeriodID FROM EmployeeActor LEFT JOIN Period ON ActorID = Employee_ID\n";
      _commandLine += "\t\t/* Date between  time of StartAtDate and 23:59 time of the StartAtDate */ \n";
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      _commandLine += "\t\tAND Booking_ID IN (SELECT BookingID FROM Booking \n";
      _commandLine += "\t\tWHERE Booking.Status = 1 AND Booking.Busy = 1\n";
      _commandLine += "\t\tAND ([Start] BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN [Start] AND [End]))\n";
      _commandLine += "\t\tORDER BY ActorID, BlockDate ASC\n";
      _commandLine += "\tEND\n";
      _commandLine += "\n";
      // The counters are set once, before the employee sweep starts.
      _commandLine += "\tSET @TypeStart = 0\n";
      _commandLine += "\tSET @TypeEnd = 0\n";
      _commandLine += "\tOPEN Period_cursor\n";
      // Priming fetch; @@FETCH_STATUS is 0 only when a row was read, so an empty cursor skips the
      // whole loop.
      _commandLine += "\tFETCH NEXT FROM Period_cursor INTO @CursorEmployeeID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
      _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
      _commandLine += "\tBEGIN\t\n";
      // Starting at 0 sends the first row down the new-employee branch unless its ID is 0.
      _commandLine += "\t\tSET @TempEmployeeID = 0\n";
      _commandLine += "\t\tWHILE (@@FETCH_STATUS = 0)\n";
      _commandLine += "\t\tBEGIN\n";
      // The start or end count is incremented before the row's date is used, so the equality test
      // further down already includes the current row.
      _commandLine += "\t\t\tif(@CursorType = 1)\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tSET @TypeStart = @TypeStart + 1\n";
      _commandLine += "\t\t\tEND\n";
      _commandLine += "\t\t\telse\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tSET @TypeEnd = @TypeEnd + 1\n";
      _commandLine += "\t\t\tEND\n";
      // New employee: close the previous employee's pending gap at the window end, then open the
      // new employee's first gap at the window start.
      _commandLine += "\t\t\tif(@TempEmployeeID <> @CursorEmployeeID)\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
      _commandLine += "\t\t\t\tBEGIN\n";
      // DATEDIFF(day) counts midnight boundaries, so a gap that spans at least one midnight is
      // kept with no length check; for example 23:30 to 00:10 the next day is inserted.
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @TempDate, @SearchToDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      // Same-day gap, measured in minutes of the day. For example, @TempDate 16:00 and
      // @SearchToDate 17:30 give 1050 - 960 = 90 minutes, so the gap is kept if @SearchDuration is
      // 90 or less.
      _commandLine += "\t\t\t\t\telse if DATEDIFF(day, @TempDate, @SearchToDate) = 0 AND (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\t\n";
      _commandLine += "\t\t\t\tEND\n";
      // The pending gap belongs to the previous employee and must not carry over to this one.
      _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
      _commandLine += "\n";
      // A NULL date means the LEFT JOIN found no blocking period, so the whole window is one gap,
      // subject to the same length rule.
      _commandLine += "\t\t\t\tif(@CursorBlockDate IS NULL)\n";
      _commandLine += "\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @SearchFromDate, @SearchToDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\t\telse if (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @SearchFromDate) * 60) + DATEPART(n, @SearchFromDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\t\telse \n";
      _commandLine += "\t\t\t\tBEGIN\n";
      // The first row of an employee is that employee's earliest start, so the time from the
      // window start up to that point is free.
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @SearchFromDate, @CursorBlockDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      // For example, window start 08:00 and first period start 08:45 on the same day give 525 -
      // 480 = 45 minutes, so the gap is kept if the duration is 45 or less.
      _commandLine += "\t\t\t\t\telse if DATEDIFF(day, @SearchFromDate, @CursorBlockDate) = 0 AND (((DATEPART(hh, @CursorBlockDate) * 60) + DATEPART(n, @CursorBlockDate)) - ((DATEPART(hh, @SearchFromDate) * 60) + DATEPART(n, @SearchFromDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\tEND\n";
      _commandLine += "\t\t\telse\n";
      _commandLine += "\t\t\tBEGIN\n";
      // Same employee: a pending gap ends at this row's date, which is the next period start after
      // all earlier periods have closed.
      _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
      _commandLine += "\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @TempDate, @CursorBlockDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\t\n";
      // Only minutes of the day are compared here. For example, 12:00 to 13:30 gives 810 - 720 =
      // 90.
      _commandLine += "\t\t\t\t\telse if (((DATEPART(hh, @CursorBlockDate) * 60) + DATEPART(n, @CursorBlockDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\t\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
      // With equal counts, every period seen so far has ended, so a gap opens at this end point.
      // With overlapping periods, the earlier end leaves the start count ahead and no gap opens.
      _commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
      _commandLine += "\t\t\t\tBEGIN\t\n";
      _commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\tEND\n";
      // Remembers this row's employee for the new-employee test on the next row.
      _commandLine += "\t\t\tSET @TempEmployeeID = @CursorEmployeeID\n";
      _commandLine += "\t\t\tFETCH NEXT FROM Period_cursor INTO @CursorEmployeeID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
      _commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
      // After the last row, a gap still pending runs to the window end and is written with the
      // same length rule.
      _commandLine += "\t\tif(NOT @TempDate IS NULL)\n";
      _commandLine += "\t\tBEGIN\n";
      _commandLine += "\t\t\tif DATEDIFF(day, @TempDate, @SearchToDate)  > 0\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\tEND\n";
      _commandLine += "\t\t\telse if DATEDIFF(day, @TempDate, @SearchToDate) = 0 AND (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\tEND\t\n";
      _commandLine += "\t\tEND\n";
      _commandLine += "\t\tSET @TempDate = NULL\n";
      _commandLine += "\tEND\t\n";
      // The cursor must be deallocated here because the resource step declares a cursor with the
      // same name.
      _commandLine += "\tCLOSE Period_cursor\n";
      _commandLine += "\tDEALLOCATE Period_cursor\n";
      _commandLine += "\t--SET @SQLOrderBy = ' ORDER BY StartDate, EndDate, EmployeeID'\n";
      _commandLine += "\n";
      _commandLine += "--SET @SQLString = ' SELECT * FROM #EmptyBlocks '\n";
      _commandLine += "--SET @SQLString = @SQLString + ' WHERE EmployeeID IN (' +  @EmployeeID + ') '\n";
      _commandLine += "--SET @SQLString = @SQLString + @SQLOrderBy\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "--EXEC sp_executesql @SQLString\n";
      _commandLine += "\n";
      _commandLine += "-------------------------------------------------------------------------------------------------------------------------------------------------------------------------\n";
      _commandLine += "--Get available resources\n";
      // Created even when resources are not checked, so the DROP near the end succeeds either way.
      _commandLine += "CREATE TABLE #EmptyBlocksResource (ResourceID int, StartDate smalldatetime, EndDate smalldatetime)\n";
      _commandLine += "\n";
      _commandLine += "if(@CheckResource > 0)\n";
      _commandLine += "BEGIN\n";
      _commandLine += "\n";


      /* Open up first employee cursor with employee id */
      _commandLine += "\n";
      _commandLine += "\n";
      // Walks only the gaps of employees in @EmployeeID. Each gap row fills the employee ID and
      // the gap's start and end.
      _commandLine += "DECLARE Employee_cursor CURSOR FOR SELECT * FROM #EmptyBlocks \n";
      // Wrapping both the ID and the list in commas matches whole IDs only. For example, '3, 12'
      // becomes ',3,12,', which contains ',12,' but not ',1,'.
      _commandLine += "WHERE CHARINDEX(',' + CAST(EmployeeID AS varchar(12)) + ',', ',' + REPLACE(@EmployeeID, ' ', '') + ',') > 0\n";
      _commandLine += "\n";
      _commandLine += "OPEN Employee_cursor\n";
      _commandLine += "FETCH NEXT FROM Employee_cursor INTO @CursorEmployeeID, @CursorStartDate, @CursorEndDate\n";
      _commandLine += "if(@@FETCH_STATUS = 0)\n";
      _commandLine += "BEGIN\t\n";
      _commandLine += "WHILE (@@FETCH_STATUS = 0)\n";
      _commandLine += "BEGIN\n";
      // The search parameters are overwritten so that the resource sweep treats this employee's
      // gap as its window; after the loop they hold the last gap's bounds.
      _commandLine += "\tSET @SearchFromDate = @CursorStartDate\n";
      _commandLine += "\tSET @SearchToDate = @CursorEndDate\n";
      _commandLine += "\n";

      /* Set cursor before first period */
      _commandLine += "\tif(@ExcludeBookingID > 0)\n";
      _commandLine += "\tBEGIN\n";
      _commandLine += "\t\tDECLARE Period_cursor CURSOR FOR\n";
      _commandLine += "\t\tSELECT lnkEmployeeResource.Resource_ID, PeriodStart AS BlockDate, 1 AS Type, PeriodID \n";
      // Booking and the window filters sit inside the nested LEFT JOIN, so every linked resource
      // appears; a resource with no blocking period gets a NULL BlockDate and is free for the
      // whole gap. Here only Status 1 is required, not Busy.
      _commandLine += "\t\tFROM lnkEmployeeResource LEFT JOIN (Period LEFT JOIN Booking ON Booking.BookingID = Period.Booking_ID\n";
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      _commandLine += "\t\tAND Booking.Status = 1\n";
      // The excluded booking is dropped inside the join, so its periods do not block the resource.
      _commandLine += "\t\tAND Booking_ID <> @ExcludeBookingID)\n";
      _commandLine += "\t\tON lnkEmployeeResource.Resource_ID = Booking.Resource_ID\n";
      _commandLine += "\t\tWHERE lnkEmployeeResource.Employee_ID = @CursorEmployeeID\n";
      _commandLine += "\t\tUNION\n";
      _commandLine += "\t\tSELECT lnkEmployeeResource.Resource_ID, PeriodEnd AS BlockDate, 2 AS Type, PeriodID \n";
      _commandLine += "\t\tFROM lnkEmployeeResource LEFT JOIN (Period LEFT JOIN Booking ON Booking.BookingID = Period.Booking_ID\n";
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      _commandLine += "\t\tAND Booking.Status = 1\n";
      _commandLine += "\t\tAND Booking_ID <> @ExcludeBookingID)\n";
      _commandLine += "\t\tON lnkEmployeeResource.Resource_ID = Booking.Resource_ID\n";
      _commandLine += "\t\tWHERE lnkEmployeeResource.Employee_ID = @CursorEmployeeID\n";
      // Ordering by resource, then time, gives the per-resource grouping that the sweep below
      // relies on.
      _commandLine += "\t\tORDER BY lnkEmployeeResource.Resource_ID, BlockDate ASC\n";
      _commandLine += "\tEND\n";
      _commandLine += "\tELSE\n";
      _commandLine += "\tBEGIN\n";
      _commandLine += "\t\tDECLARE Period_cursor CURSOR FOR\n";
      _commandLine += "\t\tSELECT lnkEmployeeResource.Resource_ID, PeriodStart AS BlockDate, 1 AS Type, PeriodID \n";
      _commandLine += "\t\tFROM lnkEmployeeResource LEFT JOIN (Period LEFT JOIN Booking ON Booking.BookingID = Period.Booking_ID\n";
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      _commandLine += "\t\tAND Booking.Status = 1)\n";
      _commandLine += "\t\tON lnkEmployeeResource.Resource_ID = Booking.Resource_ID\n";
      _commandLine += "\t\tWHERE lnkEmployeeResource.Employee_ID = @CursorEmployeeID\n";
      _commandLine += "\t\tUNION\n";
      _commandLine += "\t\tSELECT lnkEmployeeResource.Resource_ID, PeriodEnd AS BlockDate, 2 AS Type, PeriodID \n";
      _commandLine += "\t\tFROM lnkEmployeeResource LEFT JOIN (Period LEFT JOIN Booking ON Booking.BookingID = Period.Booking_ID\n";
      _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
      _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
      _commandLine += "\t\tAND Booking.Status = 1)\n";
      _commandLine += "\t\tON lnkEmployeeResource.Resource_ID = Booking.Resource_ID\n";
      _commandLine += "\t\tWHERE lnkEmployeeResource.Employee_ID = @CursorEmployeeID\n";
      _commandLine += "\t\tORDER BY lnkEmployeeResource.Resource_ID, BlockDate ASC\n";
      _commandLine += "\tEND\n";
      _commandLine += "\n";
      // The counters are reset for each employee gap, because each iteration builds a fresh
      // resource cursor.
      _commandLine += "\tSET @TypeStart = 0\n";
      _commandLine += "\tSET @TypeEnd = 0\n";
      _commandLine += "\tOPEN Period_cursor\n";
      _commandLine += "\tFETCH NEXT FROM Period_cursor INTO @CursorResourceID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
      _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
      _commandLine += "\tBEGIN\t\n";
      // Starting at 0 sends the first resource row down the new-resource branch.
      _commandLine += "\t\tSET @TempResourceID = 0\n";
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
      // Same sweep as for employees, keyed on resource. Gaps are measured against the narrowed
      // window and written to #EmptyBlocksResource.
      _commandLine += "\t\t\tif(@TempResourceID <> @CursorResourceID)\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
      _commandLine += "\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @TempDate, @SearchToDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@TempResourceID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\t\n";
      _commandLine += "\t\t\t\t\telse if DATEDIFF(day, @TempDate, @SearchToDate) = 0 AND (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@TempResourceID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\t\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
      _commandLine += "\n";
      _commandLine += "\t\t\t\tif(@CursorBlockDate IS NULL)\n";
      _commandLine += "\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @SearchFromDate, @SearchToDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@CursorResourceID, @SearchFromDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\t\telse if (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @SearchFromDate) * 60) + DATEPART(n, @SearchFromDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@CursorResourceID, @SearchFromDate, @SearchToDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\t\telse \n";
      _commandLine += "\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @SearchFromDate, @CursorBlockDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@CursorResourceID, @SearchFromDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\t\telse if DATEDIFF(day, @SearchFromDate, @CursorBlockDate) = 0 AND (((DATEPART(hh, @CursorBlockDate) * 60) + DATEPART(n, @CursorBlockDate)) - ((DATEPART(hh, @SearchFromDate) * 60) + DATEPART(n, @SearchFromDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@CursorResourceID, @SearchFromDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\tEND\n";
      _commandLine += "\t\t\telse\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
      _commandLine += "\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\tif DATEDIFF(day, @TempDate, @CursorBlockDate)  > 0\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@TempResourceID, @TempDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\n";
      _commandLine += "\t\t\t\t\telse if (((DATEPART(hh, @CursorBlockDate) * 60) + DATEPART(n, @CursorBlockDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@TempResourceID, @TempDate, @CursorBlockDate)\n";
      _commandLine += "\t\t\t\t\tEND\t\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
      // An end point that balances every earlier start opens a new resource gap.
      _commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
      _commandLine += "\t\t\t\tBEGIN\t\n";
      _commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
      _commandLine += "\t\t\t\tEND\n";
      _commandLine += "\t\t\tEND\n";
      // Remembers this row's resource for the new-resource test on the next row.
      _commandLine += "\t\t\tSET @TempResourceID = @CursorResourceID\n";
      _commandLine += "\t\t\tFETCH NEXT FROM Period_cursor INTO @CursorResourceID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
      _commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
      // Closes a resource gap still pending at the end of the current employee gap.
      _commandLine += "\t\tif(NOT @TempDate IS NULL)\n";
      _commandLine += "\t\tBEGIN\n";
      _commandLine += "\t\t\tif DATEDIFF(day, @TempDate, @SearchToDate)  > 0\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@TempResourceID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\tEND\t\n";
      _commandLine += "\t\t\telse if DATEDIFF(day, @TempDate, @SearchToDate) = 0 AND (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
      _commandLine += "\t\t\tBEGIN\n";
      _commandLine += "\t\t\t\tINSERT INTO #EmptyBlocksResource VALUES(@TempResourceID, @TempDate, @SearchToDate)\n";
      _commandLine += "\t\t\tEND\t\n";
      _commandLine += "\t\tEND\n";
      _commandLine += "\t\tSET @TempDate = NULL\n";
      _commandLine += "\tEND\t\n";
      // Deallocated on every iteration so the next gap can declare Period_cursor again.
      _commandLine += "\tCLOSE Period_cursor\n";
      _commandLine += "\tDEALLOCATE Period_cursor\n";
      // Advances to the next employee gap; the WHILE condition reads the status of this fetch.
      _commandLine += "FETCH NEXT FROM Employee_cursor INTO @CursorEmployeeID, @CursorStartDate, @CursorEndDate\n";
      _commandLine += "END /* While end (@@FETCH_STATUS = 0)  */\n";
      _commandLine += "END\n";
      _commandLine += "CLOSE Employee_cursor\n";
      _commandLine += "DEALLOCATE Employee_cursor\n";
      _commandLine += "\n";
      // The direction keyword binds only to ResourceID, so StartDate and EndDate are sorted
      // ascending in both cases.
      _commandLine += "\tif(@SearchForward > 0)\n";
      _commandLine += "\t\tSET @SQLOrderBy = ' ORDER BY StartDate, EndDate, ResourceID ASC'\n";
      _commandLine += "\telse\n";
      _commandLine += "\t\tSET @SQLOrderBy = ' ORDER BY StartDate, EndDate, ResourceID DESC'\n";
      _commandLine += "\n";
      // With resources checked, the result is the resource gaps, and the employee list is not
      // applied to this SELECT.
      _commandLine += "SET @SQLString = ' SELECT * FROM #EmptyBlocksResource '\n";
      _commandLine += "--SET @SQLString = @SQLString + ' WHERE EmployeeID IN (' +  @EmployeeID + ') '\n";
      _commandLine += "SET @SQLString = @SQLString + @SQLOrderBy\n";
      _commandLine += "END\n";
      _commandLine += "ELSE\n";
      _commandLine += "BEGIN\n";
      // Without resource checking, employee gaps are returned, filtered by the same comma-match as
      // the employee cursor.
      _commandLine += "SET @SQLOrderBy = ' ORDER BY StartDate, EndDate, EmployeeID'\n";
      _commandLine += "SET @SQLString = ' SELECT * FROM #EmptyBlocks '\n";
      // Inside this string literal each doubled quote stands for one quote, so the dynamic SQL
      // contains the comma-match over @EmployeeIDList.
      _commandLine += "SET @SQLString = @SQLString + ' WHERE CHARINDEX('','' + CAST(EmployeeID AS varchar(12)) + '','', '','' + REPLACE(@EmployeeIDList, '' '', '''') + '','') > 0 '\n";
      _commandLine += "SET @SQLString = @SQLString + @SQLOrderBy\n";
      _commandLine += "END\n";
      // The list is passed as a parameter of sp_executesql rather than spliced into the text; the
      // resource SELECT simply does not reference it.
      _commandLine += "EXEC sp_executesql @SQLString, N'@EmployeeIDList varchar(500)', @EmployeeIDList = @EmployeeID\n";
      _commandLine += "\n";
      _commandLine += "\n";
      // Both temp tables exist on every path, because both CREATE statements run unconditionally.
      _commandLine += "DROP TABLE #EmptyBlocksResource\n";
      _commandLine += "DROP TABLE #EmptyBlocks\n";
      _commandLine += "\n";
      _commandLine += "RETURN\n";

      // The finished script becomes the SP's command text; the caller decides when to run it.
      newSP.CommandLine = _commandLine;
      return newSP;
    }
    #endregion SelectAppointmentEmptyBlockList

  }
}
