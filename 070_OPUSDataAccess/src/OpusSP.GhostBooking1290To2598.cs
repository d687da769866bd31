/*
 * Builds the T-SQL text of several stored procedures (ghost booking insert and update, a free-time
 * search over employee bookings, and a business lookup) and returns each on an `SP` object; no SQL
 * runs here. Each builder creates an `SP` with a procedure name and version values, assembles the
 * `CREATE PROCEDURE` text, and stores it in `CommandLine` before returning. Most builders reset
 * and then append to the shared `_commandLine` field, so two of them must not run interleaved on
 * one instance. The insert builder uses a local `StringBuilder` instead and leaves that field
 * untouched.
 */
namespace OPUS.DataAccess 
{
internal partial class OpusSP
{
/// <summary>
/// Returns the `InsertGhostBooking` procedure, which writes one `BaseBookingObject` row and one
/// `GhostBookingObject` row sharing the same ID inside one transaction, then returns the new ghost
/// booking through `Selectghostbookingbyid`.
/// </summary>
[OpusDB("InsertGhostBooking", 2640, OpusAppVer.Opus71, 1820, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2598)]
public SP InsertGhostBooking2598()
{
	// The name and version arguments repeat the values in the attribute above; `CommandLine` stays
	// unset until the text is complete at the end of the method.
	SP sp = new SP("InsertGhostBooking", OpusAppVer.Opus71, 1820, "", OpusAppVer.Opus71, 2598);

	System.Text.StringBuilder sb = new System.Text.StringBuilder();
	// Only `@RegDate` and `@RevDate` have defaults, so callers must pass every other parameter,
	// though `@TS_Booking` may be passed as NULL to skip the concurrency check below.
	sb.Append("CREATE PROCEDURE [dbo].[Insertghostbooking] (@Business_ID              INT, \n");
	sb.Append("                                             @BookingDuration_ID       INT, \n");
	sb.Append("                                             @Meeting_ID               INT, \n");
	sb.Append("                                             @BookingCategory_GUID     UNIQUEIDENTIFIER, \n");
	sb.Append("                                             @RegByUser_ID             INT, \n");
	sb.Append("                                             @RegDate                  SMALLDATETIME = NULL, \n");
	sb.Append("                                             @RevDate                  SMALLDATETIME = NULL, \n");
	sb.Append("                                             @Duration                 INT, \n");
	sb.Append("                                             @AllDayEvent              BIT, \n");
	sb.Append("                                             @IsRecurring              BIT, \n");
	sb.Append("                                             @Description              VARCHAR(300), \n");
	sb.Append("                                             @BookingCode              INT, \n");
	sb.Append("                                             @Busy                     BIT, \n");
	sb.Append("                                             @Private                  BIT, \n");
	sb.Append("                                             @Actor_ID                 INT, \n");
	sb.Append("                                             @RespEmployee_ID          INT, \n");
	sb.Append("                                             @OriginalBooking_ID       INT, \n");
	sb.Append("                                             @GhostType                TINYINT, \n");
	sb.Append("                                             @ShortNotice              BIT, \n");
	sb.Append("                                             @Priority                 TINYINT, \n");
	sb.Append("                                             @Notes                    VARCHAR(1000), \n");
	sb.Append("                                             @TS_Booking               TIMESTAMP, \n");
	sb.Append("                                             @WaitinglistCategory_GUID UNIQUEIDENTIFIER, \n");
	sb.Append("                                             @Difficulty               TINYINT) \n");
	sb.Append("AS \n");
	// With `NOCOUNT` off, each insert also sends its rows-affected count to the client ahead of
	// the final result set.
	sb.Append("  SET NOCOUNT OFF \n");
	sb.Append("  DECLARE @ID AS INT \n");
	sb.Append(" \n");
	// An omitted or NULL registration or revision date becomes the server's current time at
	// execution.
	sb.Append("  IF ( @RegDate IS NULL ) \n");
	sb.Append("    SET @RegDate = Getdate() \n");
	sb.Append(" \n");
	sb.Append("  IF ( @RevDate IS NULL ) \n");
	sb.Append("    SET @RevDate = Getdate() \n");
	sb.Append(" \n");
	// With `XACT_ABORT` on, a runtime error in either insert rolls back the whole transaction, so
	// a base row is not kept without its ghost row.
	sb.Append("  SET XACT_ABORT ON \n");
	sb.Append("  BEGIN TRAN \n");
	sb.Append(" \n");
	// A NULL timestamp takes the unconditional path; any non-NULL value makes both inserts depend
	// on the original booking still carrying that exact timestamp.
	sb.Append("  IF ( @TS_Booking IS NULL ) --Inget timestamp är inskickat och det finns ingen anledning att kontrollera \n");
	sb.Append("    BEGIN \n");
	sb.Append("        INSERT INTO BaseBookingObject \n");
	sb.Append("                    (Business_ID, \n");
	sb.Append("                     BookingDuration_ID, \n");
	sb.Append("                     Meeting_ID, \n");
	sb.Append("                     BookingCategory_GUID, \n");
	sb.Append("                     RegByUser_ID, \n");
	sb.Append("                     RegDate, \n");
	sb.Append("                     RevDate, \n");
	sb.Append("                     Duration, \n");
	sb.Append("                     AllDayEvent, \n");
	sb.Append("                     IsRecurring, \n");
	sb.Append("                     [Description], \n");
	sb.Append("                     BookingCode, \n");
	sb.Append("                     Busy, \n");
	sb.Append("                     Private, \n");
	sb.Append("                     WaitinglistCategory_GUID, \n");
	sb.Append("                     Difficulty) \n");
	sb.Append("        VALUES      ( @Business_ID, \n");
	sb.Append("                      @BookingDuration_ID, \n");
	sb.Append("                      @Meeting_ID, \n");
	sb.Append("                      @BookingCategory_GUID, \n");
	sb.Append("                      @RegByUser_ID, \n");
	sb.Append("                      @RegDate, \n");
	sb.Append("                      @RevDate, \n");
	sb.Append("                      @Duration, \n");
	sb.Append("                      @AllDayEvent, \n");
	sb.Append("                      @IsRecurring, \n");
	sb.Append("                      @Description, \n");
	sb.Append("                      @BookingCode, \n");
	sb.Append("                      @Busy, \n");
	sb.Append("                      @Private, \n");
	sb.Append("                      @WaitinglistCategory_GUID, \n");
	sb.Append("                      @Difficulty) \n");
	sb.Append(" \n");
	// `@@IDENTITY` is read right after the base insert, so it holds the identity generated for
	// that row; the ghost row reuses it as its own key.
	sb.Append("        SET @ID = @@IDENTITY \n");
	sb.Append(" \n");
	// `GhostBookingObject` stores only the ghost-specific columns; the shared booking columns live
	// in the base row keyed by the same ID.
	sb.Append("        INSERT INTO GhostBookingObject \n");
	sb.Append("                    (GhostBookingID, \n");
	sb.Append("                     OriginalBooking_ID, \n");
	sb.Append("                     Actor_ID, \n");
	sb.Append("                     RespEmployee_ID, \n");
	sb.Append("                     GhostType, \n");
	sb.Append("                     ShortNotice, \n");
	sb.Append("                     Priority, \n");
	sb.Append("                     Notes) \n");
	sb.Append("        VALUES      (@ID, \n");
	sb.Append("                     @OriginalBooking_ID, \n");
	sb.Append("                     @Actor_ID, \n");
	sb.Append("                     @RespEmployee_ID, \n");
	sb.Append("                     @GhostType, \n");
	sb.Append("                     @ShortNotice, \n");
	sb.Append("                     @Priority, \n");
	sb.Append("                     @Notes) \n");
	sb.Append("    END \n");
	sb.Append("  ELSE --Timestamp är inskickat och vi kontrollerar att bokningen inte har ändrats \n");
	sb.Append("    BEGIN \n");
	// Same column list as the unconditional path, but the values come from a `SELECT` against
	// `Booking`, so the row is written only if the filter below finds a match.
	sb.Append("        INSERT INTO BaseBookingObject \n");
	sb.Append("                    (Business_ID, \n");
	sb.Append("                     BookingDuration_ID, \n");
	sb.Append("                     Meeting_ID, \n");
	sb.Append("                     BookingCategory_GUID, \n");
	sb.Append("                     RegByUser_ID, \n");
	sb.Append("                     RegDate, \n");
	sb.Append("                     RevDate, \n");
	sb.Append("                     Duration, \n");
	sb.Append("                     AllDayEvent, \n");
	sb.Append("                     IsRecurring, \n");
	sb.Append("                     [Description], \n");
	sb.Append("                     BookingCode, \n");
	sb.Append("                     Busy, \n");
	sb.Append("                     Private, \n");
	sb.Append("                     WaitinglistCategory_GUID, \n");
	sb.Append("                     Difficulty) \n");
	// `TOP 1` caps the insert at a single row even if more than one `Booking` row met the filter.
	sb.Append("        SELECT TOP 1 @Business_ID, \n");
	sb.Append("                     @BookingDuration_ID, \n");
	sb.Append("                     @Meeting_ID, \n");
	sb.Append("                     @BookingCategory_GUID, \n");
	sb.Append("                     @RegByUser_ID, \n");
	sb.Append("                     @RegDate, \n");
	sb.Append("                     @RevDate, \n");
	sb.Append("                     @Duration, \n");
	sb.Append("                     @AllDayEvent, \n");
	sb.Append("                     @IsRecurring, \n");
	sb.Append("                     @Description, \n");
	sb.Append("                     @BookingCode, \n");
	sb.Append("                     @Busy, \n");
	sb.Append("                     @Private, \n");
	sb.Append("                     @WaitinglistCategory_GUID, \n");
	sb.Append("                     @Difficulty \n");
	sb.Append("        FROM   Booking \n");
	// Optimistic concurrency check: a `timestamp` column changes on every update of its row, so if
	// the original booking was edited after the caller read it, nothing matches and nothing is
	// inserted.
	sb.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
	sb.Append("                 AND TS_Booking = @TS_Booking ) \n");
	// `@@ROWCOUNT` must be read by the very next statement after the insert, because any statement
	// in between would reset it.
	sb.Append(" \n");
	// If no row was inserted, @ID stays NULL.
	sb.Append("        SET @ID = CASE WHEN @@ROWCOUNT > 0 THEN @@IDENTITY END \n");
	sb.Append(" \n");
	// The ghost insert repeats the same filter, so with no match it also inserts nothing; with a
	// match it writes one ghost row linked to `@ID`.
	sb.Append("        INSERT INTO GhostBookingObject \n");
	sb.Append("                    (GhostBookingID, \n");
	sb.Append("                     OriginalBooking_ID, \n");
	sb.Append("                     Actor_ID, \n");
	sb.Append("                     RespEmployee_ID, \n");
	sb.Append("                     GhostType, \n");
	sb.Append("                     ShortNotice, \n");
	sb.Append("                     Priority, \n");
	sb.Append("                     Notes) \n");
	sb.Append("        SELECT TOP 1 @ID, \n");
	sb.Append("                     @OriginalBooking_ID, \n");
	sb.Append("                     @Actor_ID, \n");
	sb.Append("                     @RespEmployee_ID, \n");
	sb.Append("                     @GhostType, \n");
	sb.Append("                     @ShortNotice, \n");
	sb.Append("                     @Priority, \n");
	sb.Append("                     @Notes \n");
	sb.Append("        FROM   Booking \n");
	sb.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
	sb.Append("                 AND TS_Booking = @TS_Booking ) \n");
	sb.Append("    END \n");
	sb.Append(" \n");
	// Both inserts of whichever branch ran are committed together; an error before this point ends
	// the batch under `XACT_ABORT`.
	sb.Append("  COMMIT TRAN \n");
	sb.Append(" \n");
	// Runs after the commit in both branches, so after a timestamp mismatch it is called with a
	// NULL `@ID`.
	sb.Append("  EXEC Selectghostbookingbyid @ID ");

	// The finished text becomes the command of the returned `SP`; this builder does not touch
	// `_commandLine`.
	sp.CommandLine = sb.ToString();

	return sp;
}
        
/// <summary>
/// Returns the `UpdateGhostBooking` procedure, which updates the base and ghost rows of one ghost
/// booking only when the caller's timestamp still matches, then returns that booking.
/// </summary>
[OpusDB("UpdateGhostBooking", 2641, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1820)]
public SP UpdateGhostBooking1820()
{
	// Name and version arguments mirror the attribute values above.
	SP sp = new SP("UpdateGhostBooking", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1820);

	// Clearing the shared field first keeps text left by a previous builder out of this procedure.
	_commandLine = "";
	_commandLine += "CREATE PROCEDURE dbo.UpdateGhostBooking\n";
	_commandLine += "(\n";
	_commandLine += "@GhostBookingID int,\n";
	_commandLine += "@TS_Booking timestamp,\n";
	_commandLine += "@Business_ID int,\n";
	_commandLine += "@BookingDuration_ID int,\n";
	_commandLine += "@Meeting_ID int,\n";
	_commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
	_commandLine += "@RevDate smalldatetime = null,\n";
	_commandLine += "@Duration int,\n";
	_commandLine += "@AllDayEvent bit,\n";
	_commandLine += "@IsRecurring bit,\n";
	_commandLine += "@Description varchar(300), \n";
	_commandLine += "@BookingCode int,\n";
	_commandLine += "@Busy bit,\n";
	_commandLine += "@Private bit,\n";
	_commandLine += "@RespEmployee_ID int, \n";
	_commandLine += "@OriginalBooking_ID int,\n";
	_commandLine += "@GhostType tinyint,\n";
	_commandLine += "@ShortNotice bit,\n";
	_commandLine += "@Priority tinyint,\n";
	_commandLine += "@Notes varchar(1000)\n";
	_commandLine += ")\n";
	_commandLine += "AS \n";
	// Row counts from both updates are sent to the client, letting a caller see whether the
	// timestamp matched.
	_commandLine += "SET NOCOUNT OFF; \n";
	_commandLine += "\n";
	// Only `RevDate` is refreshed; `RegDate`, `RegByUser_ID` and `Actor_ID` are not parameters and
	// keep their stored values.
	_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
	_commandLine += "\n";
	// No `XACT_ABORT` setting is issued in this text, so the procedure's behavior on an error
	// inside the transaction depends on the session's setting.
	_commandLine += "BEGIN TRAN\n";
	_commandLine += "\n";
	_commandLine += "UPDATE BaseBookingObject\n";
	_commandLine += "\tSET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
	_commandLine += "\tBookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
	_commandLine += "\tIsRecurring = @IsRecurring, [Description] = @Description, \tBookingCode = @BookingCode, Busy = @Busy, Private = @Private\n";
	// The row is identified by `BaseBookingID` equal to the ghost ID, which is the shared key
	// written by the insert procedure; a stale `@TS_Booking` updates zero rows.
	_commandLine += "\tWHERE BaseBookingID = @GhostBookingID AND TS_Booking = @TS_Booking\n";
	_commandLine += "\n";
	// The condition reads the count of the base update immediately, so the ghost columns change
	// only when the base row matched.
	_commandLine += "IF @@ROWCOUNT > 0\n";
	_commandLine += "UPDATE GhostBookingObject\n";
	_commandLine += "\tSET OriginalBooking_ID = @OriginalBooking_ID, RespEmployee_ID = @RespEmployee_ID, GhostType = @GhostType, \n";
	_commandLine += "\tShortNotice = @ShortNotice, Priority = @Priority, Notes = @Notes\n";
	// This update runs only when the base update matched, and is keyed on the ID alone.
	_commandLine += "\tWHERE GhostBookingID = @GhostBookingID\n";
	_commandLine += "\n";
	_commandLine += "COMMIT TRAN\n";
	_commandLine += "\n";
	// The select runs whether or not the update matched, so the caller always gets a result set
	// for `@GhostBookingID`.
	_commandLine += "Exec SelectGhostBookingByID @GhostBookingID\n";

	sp.CommandLine = _commandLine;

	return sp;
}
            		
/// <summary>
/// Same procedure as the previous builder, but it also writes `WaitinglistCategory_GUID` and
/// `Difficulty` on the base row; its version arguments begin with the Opus71/1820 pair that ends
/// the earlier builder's.
/// </summary>
[OpusDB("UpdateGhostBooking", 2641, OpusAppVer.Opus71, 1820, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2598)]
public SP UpdateGhostBooking2598()
{
	SP sp = new SP("UpdateGhostBooking", OpusAppVer.Opus71, 1820, "", OpusAppVer.Opus71, 2598);

	// Reset before appending, as in every `_commandLine` builder, because the field is shared
	// across methods.
	_commandLine = "";
	_commandLine += "CREATE PROCEDURE dbo.UpdateGhostBooking\n";
	_commandLine += "(\n";
	_commandLine += "@GhostBookingID int,\n";
	_commandLine += "@TS_Booking timestamp,\n";
	_commandLine += "@Business_ID int,\n";
	_commandLine += "@BookingDuration_ID int,\n";
	_commandLine += "@Meeting_ID int,\n";
	_commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
	_commandLine += "@RevDate smalldatetime = null,\n";
	_commandLine += "@Duration int,\n";
	_commandLine += "@AllDayEvent bit,\n";
	_commandLine += "@IsRecurring bit,\n";
	_commandLine += "@Description varchar(300), \n";
	_commandLine += "@BookingCode int,\n";
	_commandLine += "@Busy bit,\n";
	_commandLine += "@Private bit,\n";
	_commandLine += "@RespEmployee_ID int, \n";
	_commandLine += "@OriginalBooking_ID int,\n";
	_commandLine += "@GhostType tinyint,\n";
	_commandLine += "@ShortNotice bit,\n";
	_commandLine += "@Priority tinyint,\n";
	_commandLine += "@Notes varchar(1000),\n";
	// The two added parameters have no defaults, so callers of this version must supply both.
	_commandLine += "@WaitinglistCategory_GUID uniqueidentifier,\n";
	_commandLine += "@Difficulty tinyint\n";
	_commandLine += ")\n";
	_commandLine += "AS \n";
	_commandLine += "SET NOCOUNT OFF; \n";
	_commandLine += "\n";
	_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
	_commandLine += "\n";
	_commandLine += "BEGIN TRAN\n";
	_commandLine += "\n";
	_commandLine += "UPDATE BaseBookingObject\n";
	_commandLine += "\tSET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
	_commandLine += "\tBookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
	_commandLine += "\tIsRecurring = @IsRecurring, [Description] = @Description, \tBookingCode = @BookingCode, Busy = @Busy, Private = @Private,\n";
	// The added columns sit in the base update, so they change only under the same timestamp match
	// as the rest.
	_commandLine += "\tWaitinglistCategory_GUID = @WaitinglistCategory_GUID, Difficulty = @Difficulty\n";
	_commandLine += "\tWHERE BaseBookingID = @GhostBookingID AND TS_Booking = @TS_Booking\n";
	_commandLine += "\n";
	_commandLine += "IF @@ROWCOUNT > 0\n";
	_commandLine += "UPDATE GhostBookingObject\n";
	_commandLine += "\tSET OriginalBooking_ID = @OriginalBooking_ID, RespEmployee_ID = @RespEmployee_ID, GhostType = @GhostType, \n";
	_commandLine += "\tShortNotice = @ShortNotice, Priority = @Priority, Notes = @Notes\n";
	// As in the earlier version, the ghost update is keyed on the ID alone and relies on the `IF
	// @@ROWCOUNT` guard above it.
	_commandLine += "\tWHERE GhostBookingID = @GhostBookingID\n";
	_commandLine += "\n";
	_commandLine += "COMMIT TRAN\n";
	_commandLine += "\n";
	_commandLine += "Exec SelectGhostBookingByID @GhostBookingID\n";

	sp.CommandLine = _commandLine;

	return sp;
}
                
[OpusDB("SelectEmptyEmployee", 2297, OpusAppVer.Opus60, 1122, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1290)]
public SP SelectEmptyEmployee1290()
{
	// Unlike the attribute, the constructor here receives 0 as its third version argument.
	SP sp = new SP("SelectEmptyEmployee", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1290);

	_commandLine = "";
	// `@Employee_ID` is a list in text form parsed by `dbo.GetArrayList`; `@_employeeID` is a
	// flag, where 1 means use that list and 0 means every employee.
	_commandLine += "            CREATE PROCEDURE dbo.SelectEmptyEmployee\n";
	_commandLine += "@StartDate smalldatetime,\n";
	_commandLine += "@EndDate smalldatetime,\n";
	_commandLine += "@Employee_ID varchar(500),\n";
	_commandLine += "@_employeeID int,\n";
	_commandLine += "@MinimumMinutes int = 0\n";
	_commandLine += "AS \n";
	_commandLine += "\n";
	// Counts are suppressed because the procedure's output is the contents of the temporary table,
	// not messages or result sets.
	_commandLine += "SET NOCOUNT ON; \n";
	_commandLine += "\n";
	// The table creation is commented out, so the caller's session must already have
	// `#EmptyBlocksEmployee` with at least `Employee_ID`, `PeriodStart` and `PeriodEnd` before
	// execution.
	_commandLine += "--CREATE TABLE #EmptyBlocks (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
	_commandLine += "\n";
	_commandLine += "--Hämta tomma block för de valda employee som har bokningar i perioden\n";
	// The cursor yields two marker rows per active booking overlapping the period: type 2 at the
	// booking start and type 1 at the booking end, each padded by `@MinimumMinutes`.
	_commandLine += "DECLARE _cursor CURSOR FOR\n";
	_commandLine += "\n";
	// Type 1 marks the end moved later by `@MinimumMinutes`; with 15, a booking ending at 10:00
	// gives 10:15.
	_commandLine += "Select 1 AS Type,  DATEADD ( mi , @MinimumMinutes, PeriodEnd )  as PDATE ,Employee_ID\n";
	_commandLine += "from ViewBookingPeriod\n";
	// A booking qualifies if any part of it overlaps the period, including a booking that
	// covers the whole period with both ends outside it.
	_commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
	_commandLine += "AND STATUS = 1\n";
	// With flag 1 only listed employees match, with flag 0 all do, and with any other value this
	// cursor returns no rows.
	_commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
	_commandLine += "\n";
	_commandLine += "UNION ALL\n";
	_commandLine += "\n";
	// Type 2 marks the start moved earlier by the same margin, so a 9:00 start with 15 minutes
	// gives 8:45.
	_commandLine += "Select 2 AS Type, DATEADD ( mi , (@MinimumMinutes * -1), PeriodStart ) as PDATE , Employee_ID\n";
	_commandLine += "from ViewBookingPeriod\n";
	_commandLine += "WHERE (PeriodStart <= @EndDate AND PeriodEnd >= @StartDate)\n";
	_commandLine += "AND STATUS = 1\n";
	_commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
	_commandLine += "\n";
	// Ordering by employee, then date, groups each employee's markers in time order, which the
	// loop depends on to detect gaps.
	_commandLine += "ORDER BY Employee_ID, PDate\n";
	_commandLine += "\n";
	_commandLine += "--Variabler för att kontrollera att vi har samma antal start och end\n";
	// `@TypeStart` counts type 1 rows and `@TypeEnd` counts type 2 rows; equal counts mean every
	// booking seen so far has ended.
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
	// The counters are set once and never reset per employee, so balance carries across employees.
	_commandLine += "\tSET @TypeStart = 0\n";
	_commandLine += "\tSET @TypeEnd = 0\n";
	_commandLine += "\tOPEN _cursor\n";
	_commandLine += "\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
	_commandLine += "\tif(@@FETCH_STATUS = 0)\n";
	_commandLine += "\tBEGIN\t\n";
	// Starting at 0 makes the first row take the new-employee branch.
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
	// A change of employee closes the previous employee's trailing gap and may open a leading gap
	// for the new one.
	_commandLine += "\t\t\tif(@TempEmployeeID <> @CursorEmployeeID)\n";
	_commandLine += "\t\t\tBEGIN\n";
	// A pending free start for the previous employee runs to `@EndDate`.
	_commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
	_commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @EndDate)\n";
	_commandLine += "\t\t\t\tSET @TempDate = NULL\n";
	// If the new employee's first marker is later than `@StartDate`, the time before it is free;
	// for a period starting 8:00 with a first marker at 8:45, the block is 8:00 to 8:45.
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
	// Within one employee, a pending free start earlier than this marker closes a gap ending at
	// this marker.
	_commandLine += "\t\t\t\tif ((DATEDIFF(n, @TempDate, @CursorBlockDate) > 0) )\n";
	_commandLine += "\t\t\t\tBEGIN\n";
	_commandLine += "\t\t\t\tif(NOT @TempDate IS NULL)\n";
	_commandLine += "\t\t\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@TempEmployeeID, @TempDate, @CursorBlockDate)\n";
	_commandLine += "\t\t\t\tEND\n";
	_commandLine += "\n";
	_commandLine += "\t\t\t\tSET @TempDate = NULL\n";
	// A free gap opens only when the counts balance; with bookings 9–11 and 10–12 the markers are
	// 9, 10, 11, 12, the counts first balance at 12, so no gap is made at 11.
	_commandLine += "\t\t\t\tif(@TypeStart = @TypeEnd)\n";
	_commandLine += "\t\t\t\tBEGIN\t\n";
	_commandLine += "\t\t\t\t\tSET @TempDate = @CursorBlockDate\n";
	_commandLine += "\t\t\t\tEND\n";
	_commandLine += "\t\t\tEND\n";
	_commandLine += "\t\t\tSET @TempEmployeeID = @CursorEmployeeID\n";
	_commandLine += "\t\t\tFETCH NEXT FROM _cursor INTO @CursorType, @CursorBlockDate, @CursorEmployeeID\n";
	_commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
	// After the last row, the final employee's pending free time runs to `@EndDate`; for one
	// booking 9–10 in 8:00–17:00 with no margin, the blocks are 8:00–9:00 and 10:00–17:00.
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
	// Second phase: every candidate employee with no row yet in the temporary table gets one block
	// covering the whole period.
	_commandLine += "if( @_employeeID = 1)\n";
	_commandLine += "BEGIN\n";
	_commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
	// Candidates are the `IntValue` column returned by `GetArrayList` for the passed list.
	_commandLine += "\tSELECT IntValue FROM dbo.GetArrayList(@Employee_ID) WHERE IntValue NOT IN (SELECT Employee_ID from #EmptyBlocksEmployee)\n";
	_commandLine += "END\n";
	_commandLine += "else\n";
	_commandLine += "BEGIN\n";
	_commandLine += "\tDECLARE _cursor2 CURSOR FOR\n";
	// Any flag other than 1 takes candidates from all `EmployeeActor` rows.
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
	// Each remaining employee gets the full `@StartDate` to `@EndDate` block.
	_commandLine += "\t\t\tINSERT INTO #EmptyBlocksEmployee (Employee_ID, PeriodStart, PeriodEnd) VALUES(@IntValue, @StartDate, @EndDate)\n";
	_commandLine += "\t\t\tFETCH NEXT FROM _cursor2 INTO @IntValue\n";
	_commandLine += "\t\tEND  \n";
	_commandLine += "\tEND\t\n";
	_commandLine += "\tCLOSE _cursor2\n";
	_commandLine += "\n";
	_commandLine += "\tDEALLOCATE _cursor2\n";

	sp.CommandLine = _commandLine;

	return sp;
}

/// <summary>
/// Returns `SelectBusinessByID`, which yields a business result set followed by an `ImageActor`
/// result set.
/// </summary>
[OpusDB("SelectBusinessByID", 270, OpusAppVer.Opus60, 1144, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1305)]
public SP SelectBusinessByID1305()
{
	// Name and version arguments mirror the attribute values above.
	SP sp = new SP("SelectBusinessByID", OpusAppVer.Opus60, 1144, "", OpusAppVer.Opus60, 1305);

	_commandLine = "";
	_commandLine += "CREATE PROCEDURE dbo.SelectBusinessByID \n";
	_commandLine += "@BusinessID int = 0, \n";
	_commandLine += "@Employee_ID int = 0 \n";
	_commandLine += "AS \n";
	_commandLine += "/* \n";
	_commandLine += "Returns: \n";
	_commandLine += "Table \tBusiness \n";
	_commandLine += "*/ \n";
	_commandLine += "SET NOCOUNT ON; \n";
	// A nonzero `@Employee_ID` switches to the businesses linked to that employee, which may be
	// several rows; otherwise one business is read by `ActorID`.
	_commandLine += "if  (@Employee_ID <> 0) \n";
	// Both branches add `BINARY_CHECKSUM(CompanyName)` as `CheckSum`, but this branch lists its
	// columns while the other uses `*`.
	_commandLine += "	SELECT ActorID,BusinessLicenseID, TS_MainActor, RespEmployee_ID, Enterprise_ID, CompanyName, OrgNo, Active,ActiveLicense, RegDate,RevDate,Notes, BINARY_CHECKSUM(CompanyName) AS [CheckSum]\n";
	_commandLine += "	FROM Business INNER JOIN lnkEmployeeBusiness ON ActorID = Business_ID \n";
	_commandLine += "	WHERE Employee_ID = @Employee_ID \n";
	_commandLine += "else \n";
	_commandLine += "	SELECT *, BINARY_CHECKSUM(CompanyName) AS [CheckSum]\n";
	_commandLine += "	FROM Business \n";
	_commandLine += "	WHERE ActorID = @BusinessID \n";
	_commandLine += "\n";
	// This second set always filters on `@BusinessID`, so in the employee branch it uses whatever
	// business ID was passed, 0 if omitted.
	_commandLine += "SELECT * FROM ImageActor\n";
	_commandLine += "WHERE ActorID = @BusinessID \n";
	_commandLine += "   \n";
	// `RETURN` with no value gives a return status of 0 after both result sets have been sent.
	_commandLine += "RETURN\n";

	sp.CommandLine = _commandLine;

	return sp;
}
}
}
