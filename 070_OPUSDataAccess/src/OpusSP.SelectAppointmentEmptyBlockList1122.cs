/*
 * Builds the T-SQL script that creates the dbo.SelectAppointmentEmptyBlockList stored procedure
 * and returns it inside an SP object. The script first walks every employee's busy booking periods
 * in the search window in time order and records the free gaps long enough for @SearchDuration in
 * #EmptyBlocks. When @CheckResource is set, it then takes the gaps of the listed employees as new
 * windows and repeats the same walk over the resources linked to each employee, filling
 * #EmptyBlocksResource. A single result set is returned from one of the two tables, with resource
 * columns or employee columns depending on @CheckResource.
 */
using System;
using System.Linq;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region SPs
        #region SelectAppointmentEmptyBlockList
        /// <summary>
        /// The procedure name given to this attribute, to the SP constructor and to the CREATE
        /// PROCEDURE line is the same string in all three places.
        /// </summary>
        [OpusDB("SelectAppointmentEmptyBlockList", 2290, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1122)] 
        public SP SelectAppointmentEmptyBlockList1122()
        {
            // The SP is created first; the script text is attached to it only just before it is
            // returned.
            SP sp = new SP("SelectAppointmentEmptyBlockList", 
                                OpusAppVer.Opus60,
                                0,
                                "");
            // _commandLine is not declared in this method, so it is emptied before the += chain;
            // otherwise text already in it would end up in front of the script.
            _commandLine = "";
            // CREATE rather than ALTER, so running this script fails if dbo already holds a
            // procedure of this name.
            _commandLine += "CREATE PROCEDURE dbo.SelectAppointmentEmptyBlockList\n";
            _commandLine += "/* Search conditions */\n";
            // @SearchDuration is compared with differences of hour*60+minute values, so it is read
            // as minutes, and it only matters for gaps that start and end on the same calendar
            // day.
            _commandLine += "@SearchDuration int,\n";
            _commandLine += "@SearchForward bit,\n";
            _commandLine += "@SearchFromDate smalldatetime,\n";
            _commandLine += "@SearchToDate smalldatetime,\n";
            // A comma-separated list of employee IDs as text; it is used only where it is spliced
            // into the IN filters of the dynamic SQL.
            _commandLine += "@EmployeeID varchar(500),\n";
            _commandLine += "@ExcludeBookingID int,\n";
            // With the default of 1 the resource phase runs; a caller must pass 0 to get the
            // employee gaps instead.
            _commandLine += "@CheckResource bit = 1\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "/* Only a list of numeric IDs may be pasted into dynamic SQL */\n";
            // Any character other than a digit, comma, space or hyphen replaces the whole list
            // with '0', so the spliced filter becomes IN (0); for example '3, 7' passes unchanged
            // while '3;7' becomes '0'.
            _commandLine += "if(@EmployeeID LIKE '%[^0-9, -]%')\n";
            _commandLine += "\tSET @EmployeeID = '0'\n";
            _commandLine += "\n";
            _commandLine += "/* Cursor variables */\n";
            // These cursor variables are shared by both phases; @CursorEmployeeID is filled by
            // Period_cursor in the first phase and by Employee_cursor in the second.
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
            // Running counts of period start rows and end rows read so far; when they are equal,
            // every busy period that has been opened has also been closed.
            _commandLine += "DECLARE @TypeStart int\n";
            _commandLine += "DECLARE @TypeEnd int\n";
            _commandLine += "/* Temporary variables: Values from last cursor to be compared with current cursor */\n";
            // @TempDate holds the end of the last busy stretch while a free gap is open and is
            // NULL when no gap is open; @TempEmployeeID and @TempResourceID hold the key of the
            // previous row so that a change of employee or resource can be detected.
            _commandLine += "DECLARE @TempDate smalldatetime\n";
            _commandLine += "DECLARE @TempEmployeeID int\n";
            _commandLine += "DECLARE @TempResourceID int\n";
            _commandLine += "\n";
            // Free intervals per employee; this is the source for both the resource phase and the
            // employee result.
            _commandLine += "CREATE TABLE #EmptyBlocks (EmployeeID int, StartDate smalldatetime, EndDate smalldatetime)\n";
            // Both branches declare the same cursor, and the queries differ only in the Booking_ID
            // <> @ExcludeBookingID filter, so any change to one query has to be copied to the
            // other.
            _commandLine += "\t\tif(@ExcludeBookingID > 0)\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tDECLARE Period_cursor CURSOR FOR\n";
            // Each matching period gives a Type 1 row at its start and a Type 2 row at its end.
            // Because the filters sit in the ON clause, every employee is kept: one with no busy
            // period gets a Type 1 and a Type 2 row with NULL dates, which UNION does not merge
            // because their Type values differ.
            _commandLine += "\t\tSELECT ActorID, PeriodStart AS BlockDate, 1 AS Type, PeriodID FROM Employee LEFT JOIN Period ON ActorID = Employee_ID \n";
            _commandLine += "\t\t/* Date between  time of StartAtDate and 23:59 time of the StartAtDate */ \n";
            // A period counts if it starts inside the window or is already running at
            // @SearchFromDate.
            _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
            _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
            _commandLine += "\t\tAND Booking_ID <> @ExcludeBookingID\n";
            // Only periods of bookings with Status 1 and Busy 1 whose own start or span falls in
            // the window block an employee.
            _commandLine += "\t\tAND Booking_ID IN (SELECT BookingID FROM Booking \n";
            _commandLine += "\t\tWHERE Booking.Status = 1 AND Booking.Busy = 1  \n";
            _commandLine += "\t\tAND ([Start] BETWEEN @SearchFromDate AND @SearchToDate\n";
            _commandLine += "\t\tOR @SearchFromDate BETWEEN [Start] AND [End]))\n";
            _commandLine += "\t\tUNION\n";
            _commandLine += "\t\tSELECT ActorID, PeriodEnd AS BlockDate, 2 AS Type, PeriodID FROM Employee LEFT JOIN Period ON ActorID = Employee_ID\n";
            _commandLine += "\t\t/* Date between  time of StartAtDate and 23:59 time of the StartAtDate */ \n";
            _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
            _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
            _commandLine += "\t\tAND Booking_ID <> @ExcludeBookingID\n";
            _commandLine += "\t\tAND Booking_ID IN (SELECT BookingID FROM Booking \n";
            _commandLine += "\t\tWHERE Booking.Status = 1 AND Booking.Busy = 1\n";
            _commandLine += "\t\tAND ([Start] BETWEEN @SearchFromDate AND @SearchToDate\n";
            _commandLine += "\t\tOR @SearchFromDate BETWEEN [Start] AND [End]))\n";
            // The sweep below depends on this order: rows are grouped per employee and ascend by
            // date, and in SQL Server NULL dates sort first.
            _commandLine += "\t\tORDER BY ActorID, BlockDate ASC\n";
            _commandLine += "\tEND\n";
            _commandLine += "\tELSE\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tDECLARE Period_cursor CURSOR FOR\n";
            _commandLine += "\t\tSELECT ActorID, PeriodStart AS BlockDate, 1 AS Type, PeriodID FROM Employee LEFT JOIN Period ON ActorID = Employee_ID \n";
            _commandLine += "\t\t/* Date between  time of StartAtDate and 23:59 time of the StartAtDate */ \n";
            _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
            _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
            _commandLine += "\t\tAND Booking_ID IN (SELECT BookingID FROM Booking \n";
            _commandLine += "\t\tWHERE Booking.Status = 1 AND Booking.Busy = 1\n";
            _commandLine += "\t\tAND ([Start] BETWEEN @SearchFromDate AND @SearchToDate\n";
            _commandLine += "\t\tOR @SearchFromDate BETWEEN [Start] AND [End]))\n";
            _commandLine += "\t\tUNION\n";
            _commandLine += "\t\tSELECT ActorID, PeriodEnd AS BlockDate, 2 AS Type, PeriodID FROM Employee LEFT JOIN Period ON ActorID = Employee_ID\n";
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
            // The counters are reset once for the whole sweep, not per employee; they can carry
            // across employees because each period, and each employee without periods, adds one
            // start row and one end row.
            _commandLine += "\tSET @TypeStart = 0\n";
            _commandLine += "\tSET @TypeEnd = 0\n";
            _commandLine += "\tOPEN Period_cursor\n";
            _commandLine += "\tFETCH NEXT FROM Period_cursor INTO @CursorEmployeeID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
            // If the cursor returns no rows, the sweep is skipped and #EmptyBlocks stays empty.
            _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
            _commandLine += "\tBEGIN\t\n";
            // Starting at 0 makes the first row count as a change of employee, so the gap before
            // that employee's first busy period is checked.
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
            // A new employee: first close the previous employee's open gap at @SearchToDate, then
            // check the gap from the window start to this employee's first row.
            _commandLine += "\t\t\tif(@TempEmployeeID <> @CursorEmployeeID)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
            _commandLine += "\t\t\t\tBEGIN\n";
            // DATEDIFF(day) counts midnight crossings, so a gap from 23:50 to 00:10 on the next
            // day gives 1 and is recorded whatever @SearchDuration is; only same-day gaps are
            // measured in minutes.
            _commandLine += "\t\t\t\t\tif DATEDIFF(day, @TempDate, @SearchToDate)  > 0\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @SearchToDate)\n";
            _commandLine += "\t\t\t\t\tEND\n";
            // Example: @TempDate 11:00, @SearchToDate 17:00, duration 30 gives (17*60+0) -
            // (11*60+0) = 1020 - 660 = 360, which is at least 30, so the gap is inserted.
            _commandLine += "\t\t\t\t\telse if DATEDIFF(day, @TempDate, @SearchToDate) = 0 AND (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @SearchToDate)\n";
            _commandLine += "\t\t\t\t\tEND\t\n";
            _commandLine += "\t\t\t\tEND\n";
            // Cleared so that the previous employee's gap cannot be carried over to the new
            // employee.
            _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
            _commandLine += "\n";
            // A NULL date means the employee has no busy period in the window, so the whole window
            // is free if it is long enough.
            _commandLine += "\t\t\t\tif(@CursorBlockDate IS NULL)\n";
            _commandLine += "\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\tif DATEDIFF(day, @SearchFromDate, @SearchToDate)  > 0\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @SearchToDate)\n";
            _commandLine += "\t\t\t\t\tEND\n";
            // This branch compares only the clock minutes once the day difference is not positive.
            _commandLine += "\t\t\t\t\telse if (((DATEPART(hh, @SearchToDate) * 60) + DATEPART(n, @SearchToDate)) - ((DATEPART(hh, @SearchFromDate) * 60) + DATEPART(n, @SearchFromDate))) >= @SearchDuration\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @SearchToDate)\n";
            _commandLine += "\t\t\t\t\tEND\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\t\telse \n";
            _commandLine += "\t\t\t\tBEGIN\n";
            // Gap from the window start to the first busy start. If that period began before
            // @SearchFromDate, the day difference is negative or the minute difference is below
            // the duration, so nothing is inserted.
            _commandLine += "\t\t\t\t\tif DATEDIFF(day, @SearchFromDate, @CursorBlockDate)  > 0\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @CursorBlockDate)\n";
            _commandLine += "\t\t\t\t\tEND\n";
            // Example: window starts at 08:00, first period starts at 10:00 on the same day: 600 -
            // 480 = 120 minutes, inserted when @SearchDuration is at most 120.
            _commandLine += "\t\t\t\t\telse if DATEDIFF(day, @SearchFromDate, @CursorBlockDate) = 0 AND (((DATEPART(hh, @CursorBlockDate) * 60) + DATEPART(n, @CursorBlockDate)) - ((DATEPART(hh, @SearchFromDate) * 60) + DATEPART(n, @SearchFromDate))) >= @SearchDuration\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@CursorEmployeeID, @SearchFromDate, @CursorBlockDate)\n";
            _commandLine += "\t\t\t\t\tEND\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            // Same employee as the previous row: an open gap ends at this row's date.
            _commandLine += "\t\t\telse\n";
            _commandLine += "\t\t\tBEGIN\n";
            // @TempDate is only set after an end row that balanced the counters, so this row is
            // the first start after a free stretch.
            _commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
            _commandLine += "\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\tif DATEDIFF(day, @TempDate, @CursorBlockDate)  > 0\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
            _commandLine += "\t\t\t\t\tEND\t\n";
            // When the day difference is not positive, only the clock minutes of the two dates are
            // compared.
            _commandLine += "\t\t\t\t\telse if (((DATEPART(hh, @CursorBlockDate) * 60) + DATEPART(n, @CursorBlockDate)) - ((DATEPART(hh, @TempDate) * 60) + DATEPART(n, @TempDate))) >= @SearchDuration\n";
            _commandLine += "\t\t\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t\t\tINSERT INTO #EmptyBlocks VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
            _commandLine += "\t\t\t\t\tEND\t\n";
            _commandLine += "\t\t\t\tEND\n";
            // Example with overlapping periods 10:00-12:00 and 11:00-13:00: after the 12:00 end
            // row the counts are 2 starts and 1 end, so no gap opens; at 13:00 they are 2 and 2
            // and @TempDate becomes 13:00. For an employee without periods, the NULL end row
            // leaves @TempDate NULL.
            _commandLine += "\t\t\t\tSET @TempDate = NULL\n";
            _commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
            _commandLine += "\t\t\t\tBEGIN\t\n";
            _commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            // Remembered after handling the row so that the next row can be compared against this
            // employee.
            _commandLine += "\t\t\tSET @TempEmployeeID = @CursorEmployeeID\n";
            _commandLine += "\t\t\tFETCH NEXT FROM Period_cursor INTO @CursorEmployeeID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
            _commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
            // After the last row, the last employee's open gap runs to the end of the window.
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
            // Cleared so that the resource sweep starts with no open gap.
            _commandLine += "\t\tSET @TempDate = NULL\n";
            _commandLine += "\tEND\t\n";
            // Closing and deallocating frees the name Period_cursor, which the resource phase
            // declares again for each employee block.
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
            // Created even when @CheckResource is 0, because the DROP at the end runs in both
            // branches and needs the table to exist.
            _commandLine += "CREATE TABLE #EmptyBlocksResource (ResourceID int, StartDate smalldatetime, EndDate smalldatetime)\n";
            _commandLine += "\n";
            _commandLine += "if(@CheckResource > 0)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The cursor is declared inside dynamic SQL so that the ID list can be spliced into
            // its IN clause. #EmptyBlocks is visible there because the calling procedure created
            // it, and the OPEN that follows needs the cursor to outlive the EXEC, as a global
            // cursor does.
            _commandLine += "SET @SQLString = ' DECLARE Employee_cursor CURSOR FOR SELECT * FROM #EmptyBlocks '\n";
            _commandLine += "SET @SQLString = @SQLString + ' WHERE EmployeeID IN (' +  @EmployeeID + ') '\n";
            _commandLine += "\n";
            _commandLine += "EXEC sp_executesql @SQLString\n";
            _commandLine += "\n";
            _commandLine += "OPEN Employee_cursor\n";
            // SELECT * returns #EmptyBlocks columns in their table order: employee, start, end.
            _commandLine += "FETCH NEXT FROM Employee_cursor INTO @CursorEmployeeID, @CursorStartDate, @CursorEndDate\n";
            // If no block of the listed employees exists, no resource rows are made and the result
            // is empty.
            _commandLine += "if(@@FETCH_STATUS = 0)\n";
            _commandLine += "BEGIN\t\n";
            _commandLine += "WHILE (@@FETCH_STATUS = 0)\n";
            _commandLine += "BEGIN\n";
            // The search parameters are overwritten so that each employee's free block becomes the
            // window for the resource sweep; the caller's original window is no longer available
            // after this point.
            _commandLine += "\tSET @SearchFromDate = @CursorStartDate\n";
            _commandLine += "\tSET @SearchToDate = @CursorEndDate\n";
            _commandLine += "\n";
            // As in the first phase, the two branches differ only in the booking exclusion. Here
            // bookings are filtered on Status 1 alone, without the Busy test.
            _commandLine += "\tif(@ExcludeBookingID > 0)\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tDECLARE Period_cursor CURSOR FOR\n";
            _commandLine += "\t\tSELECT lnkEmployeeResource.Resource_ID, PeriodStart AS BlockDate, 1 AS Type, PeriodID \n";
            // Bookings are joined by resource, and the employee filter sits in the WHERE
            // clause. The LEFT JOIN therefore keeps every resource link row of the employee: resources without
            // bookings in the window get a NULL date and count as free for the whole block.
            _commandLine += "\t\tFROM lnkEmployeeResource LEFT JOIN (Period LEFT JOIN Booking ON Booking.BookingID = Period.Booking_ID\n";
            _commandLine += "\t\tAND (PeriodStart BETWEEN @SearchFromDate AND @SearchToDate\n";
            _commandLine += "\t\tOR @SearchFromDate BETWEEN PeriodStart AND PeriodEnd)\n";
            _commandLine += "\t\tAND Booking.Status = 1\n";
            _commandLine += "\t\tAND Booking_ID <> @ExcludeBookingID)\n";
            _commandLine += "\t\tON lnkEmployeeResource.Resource_ID = Booking.Resource_ID\n";
            // Only resources linked to the employee whose block is being processed are swept.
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
            // Rows are grouped per resource and ascend by date, the same order the employee sweep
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
            // Unlike the first phase, the counters are reset for each employee block.
            _commandLine += "\tSET @TypeStart = 0\n";
            _commandLine += "\tSET @TypeEnd = 0\n";
            _commandLine += "\tOPEN Period_cursor\n";
            _commandLine += "\tFETCH NEXT FROM Period_cursor INTO @CursorResourceID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
            _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
            _commandLine += "\tBEGIN\t\n";
            // Starting at 0 makes the first resource row count as a change of resource.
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
            // The same gap logic as the employee sweep, keyed by resource and writing to
            // #EmptyBlocksResource. Example: block 08:00-10:00, resource booked 09:00-09:15,
            // duration 30: the start row gives 540 - 480 = 60, so 08:00-09:00 is recorded; after
            // the loop 600 - 555 = 45, so 09:15-10:00 is recorded.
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
            // A resource with no booking in the block gets a NULL date and is free for the whole
            // block if the block is long enough.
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
            // Gap from the block start to the resource's first booked period.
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
            // Same resource: an open gap closes at this booking's start.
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
            // The resource's gap opens only when every booked period read so far has ended.
            _commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
            _commandLine += "\t\t\t\tBEGIN\t\n";
            _commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
            _commandLine += "\t\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            // Remembered so that the next row can detect a change of resource.
            _commandLine += "\t\t\tSET @TempResourceID = @CursorResourceID\n";
            _commandLine += "\t\t\tFETCH NEXT FROM Period_cursor INTO @CursorResourceID, @CursorBlockDate, @CursorType, @CursorPeriodID\n";
            _commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
            // The last resource's open gap runs to the end of the current employee block.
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
            // Must happen before the next fetch, because the next iteration declares Period_cursor
            // again and that fails while the name is still allocated.
            _commandLine += "\tCLOSE Period_cursor\n";
            _commandLine += "\tDEALLOCATE Period_cursor\n";
            // Advances to the next employee block; the outer loop ends when @@FETCH_STATUS is no
            // longer 0.
            _commandLine += "FETCH NEXT FROM Employee_cursor INTO @CursorEmployeeID, @CursorStartDate, @CursorEndDate\n";
            _commandLine += "END /* While end (@@FETCH_STATUS = 0)  */\n";
            _commandLine += "END\n";
            _commandLine += "CLOSE Employee_cursor\n";
            _commandLine += "DEALLOCATE Employee_cursor\n";
            _commandLine += "\n";
            // ASC or DESC applies only to ResourceID; StartDate and EndDate are sorted ascending
            // either way.
            _commandLine += "\tif(@SearchForward > 0)\n";
            _commandLine += "\t\tSET @SQLOrderBy = ' ORDER BY StartDate, EndDate, ResourceID ASC'\n";
            _commandLine += "\telse\n";
            _commandLine += "\t\tSET @SQLOrderBy = ' ORDER BY StartDate, EndDate, ResourceID DESC'\n";
            _commandLine += "\n";
            // No employee filter is needed here because only blocks of the listed employees were
            // swept. A resource linked to several listed employees can appear once for each of
            // their blocks.
            _commandLine += "SET @SQLString = ' SELECT * FROM #EmptyBlocksResource '\n";
            _commandLine += "--SET @SQLString = @SQLString + ' WHERE EmployeeID IN (' +  @EmployeeID + ') '\n";
            _commandLine += "SET @SQLString = @SQLString + @SQLOrderBy\n";
            _commandLine += "END\n";
            _commandLine += "ELSE\n";
            _commandLine += "BEGIN\n";
            // Without the resource check, the employee gaps are returned, limited to the validated
            // ID list.
            _commandLine += "SET @SQLOrderBy = ' ORDER BY StartDate, EndDate, EmployeeID'\n";
            _commandLine += "SET @SQLString = ' SELECT * FROM #EmptyBlocks '\n";
            _commandLine += "SET @SQLString = @SQLString + ' WHERE EmployeeID IN (' +  @EmployeeID + ') '\n";
            _commandLine += "SET @SQLString = @SQLString + @SQLOrderBy\n";
            _commandLine += "END\n";
            // A single result set is returned; its first column is ResourceID or EmployeeID
            // depending on which branch built @SQLString.
            _commandLine += "EXEC sp_executesql @SQLString\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Both temp tables exist on every path through the procedure, so both drops run
            // unconditionally.
            _commandLine += "DROP TABLE #EmptyBlocksResource\n";
            _commandLine += "DROP TABLE #EmptyBlocks\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
            // The finished script is attached as the SP's CommandLine, and the SP is returned.
            sp.CommandLine = _commandLine; return sp;
        }
        #endregion

        #endregion

    }
}
