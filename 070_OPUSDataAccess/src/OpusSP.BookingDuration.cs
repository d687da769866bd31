/*
 * Generates the T-SQL creation scripts for stored procedures on the BookingDuration and Booking
 * tables, and returns each script inside an SP object. Every method clears the shared _commandLine
 * field, appends the script line by line, and then copies the result into sp.CommandLine. Because
 * all methods build into that one field, two calls on the same instance must not run at the same
 * time. The insert and update procedures hand the stored row back to the caller, while update and
 * delete both require a matching row timestamp. The select procedures return a booking with
 * computed columns, optional related result sets, or a filtered list built as dynamic SQL.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{

		/// <summary>
		/// The generated procedure inserts one BookingDuration row and then selects it back, so the
		/// caller receives every stored column, including the generated BookingDurationID and the
		/// TS_BookingDuration timestamp.
		/// </summary>
		[OpusDB("InsertBookingDuration", 1767, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus71, 1873)]
		public SP InsertBookingDuration()
		{
			SP sp = new SP("InsertBookingDuration", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1873);
			// This reset is required because _commandLine still holds whatever script the previous
			// method built; without it, this script would start with that earlier procedure's
			// text.
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE dbo.InsertBookingDuration\n";
			_commandLine += "( \n";
			_commandLine += "@User_ID int, \n";
			_commandLine += "@Employee_ID int,\n";
			// Parameters declared with "= null" can be left out by the caller and are stored as
			// NULL. The tinyint parameters have no default, so a call must supply every one of
			// them.
			_commandLine += "@BookingDate smalldatetime = null,\n";
			_commandLine += "@PeriodStart smalldatetime = null,\n";
			_commandLine += "@PeriodEnd smalldatetime = null,\n";
			_commandLine += "@Occur tinyint,\n";
			_commandLine += "@IntervalCode tinyint,\n";
			_commandLine += "@NoInterval tinyint,\n";
			_commandLine += "@DayNo tinyint,\n";
			_commandLine += "@Weekday tinyint,\n";
			_commandLine += "@MonthNo tinyint,\n";
			_commandLine += "@StartDate smalldatetime = null,\n";
			_commandLine += "@EndDate smalldatetime = null,\n";
			_commandLine += "@NoBookings tinyint\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			// NOCOUNT is OFF here, so the row count of the INSERT is reported. The select
			// procedures below switch it ON instead.
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO BookingDuration\n";
			_commandLine += "	([User_ID], Employee_ID, BookingDate, PeriodStart, PeriodEnd, Occur, IntervalCode, NoInterval, DayNo, [Weekday], MonthNo, StartDate, EndDate, NoBookings)\n";
			_commandLine += "VALUES(@User_ID, @Employee_ID, @BookingDate, @PeriodStart, @PeriodEnd, @Occur, @IntervalCode, @NoInterval, @DayNo, @Weekday, @MonthNo, @StartDate, @EndDate, @NoBookings)\n";
			_commandLine += "\n";
			// @@Identity is the last identity value generated in the session, which is how the
			// SELECT finds the row that was just inserted.
			_commandLine += "SELECT * FROM BookingDuration WHERE BookingdurationID = @@Identity\n";

			sp.CommandLine = _commandLine;
			return sp;

		}
		/// <summary>
		/// The WHERE clause matches both the id and the timestamp the caller read. If the row has
		/// changed since it was read, its timestamp differs and zero rows are updated.
		/// </summary>
		[OpusDB("UpdateBookingDuration", 1768, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus71, 1873)]
		public SP UpdateBookingDuration()
		{
			SP sp = new SP("UpdateBookingDuration", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1873);
			_commandLine = "";

			_commandLine += " CREATE PROCEDURE dbo.UpdateBookingDuration\n";
			_commandLine += "(\n";
			_commandLine += "@BookingDurationID int,\n";
			// This is the row-version value the caller obtained from an earlier select or insert.
			// It must be sent back unchanged.
			_commandLine += "@TS_BookingDuration timestamp,\n";
			_commandLine += "@User_ID int, \n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@BookingDate smalldatetime = null,\n";
			_commandLine += "@PeriodStart smalldatetime = null,\n";
			_commandLine += "@PeriodEnd smalldatetime = null,\n";
			_commandLine += "@Occur tinyint,\n";
			_commandLine += "@IntervalCode tinyint,\n";
			_commandLine += "@NoInterval tinyint,\n";
			_commandLine += "@DayNo tinyint,\n";
			_commandLine += "@Weekday tinyint,\n";
			_commandLine += "@MonthNo tinyint,\n";
			_commandLine += "@StartDate smalldatetime = null,\n";
			_commandLine += "@EndDate smalldatetime = null,\n";
			_commandLine += "@NoBookings tinyint\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "UPDATE BookingDuration\n";
			_commandLine += "	SET [User_ID] = @User_ID, Employee_ID = @Employee_ID, BookingDate = @BookingDate, PeriodStart = @PeriodStart, PeriodEnd = @PeriodEnd, Occur = @Occur, \n";
			_commandLine += "	IntervalCode = @IntervalCode, NoInterval = @NoInterval, DayNo = @DayNo, [Weekday] = @Weekday, MonthNo = @MonthNo, StartDate = @StartDate, \n";
			_commandLine += "	EndDate = @EndDate, NoBookings = @NoBookings\n";
			_commandLine += "	WHERE BookingDurationID = @BookingDurationID AND TS_BookingDuration = @TS_BookingDuration\n";
			_commandLine += "\n";
			_commandLine += "\n";
			// This SELECT runs whether or not the UPDATE matched a row, so the caller receives the
			// current row either way.
			_commandLine += "SELECT * FROM BookingDuration WHERE BookingDurationID = @BookingDurationID\n";

			sp.CommandLine = _commandLine;
			return sp;

		}

		/// <summary>
		/// Deletes only when both the id and the timestamp match, so a stale timestamp removes
		/// nothing. No row is returned, and the script sets no NOCOUNT option.
		/// </summary>
		[OpusDB("DeleteBookingDuration", 1769, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus71, 1873)]
		public SP DeleteBookingDuration()
		{
			SP sp = new SP("DeleteBookingDuration", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1873);
			_commandLine = "";

			_commandLine += " CREATE PROCEDURE dbo.DeleteBookingDuration\n";
			_commandLine += "(\n";
			_commandLine += "	@BookingDurationID int,\n";
			_commandLine += "	@TS_BookingDuration timestamp\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM BookingDuration\n";
			_commandLine += "WHERE BookingDurationID = @BookingDurationID AND TS_BookingDuration = @TS_BookingDuration\n";

			sp.CommandLine = _commandLine;
			return sp;

		}


		/// <summary>
		/// Returns the Booking row plus three computed columns. BookingHistoryType is the Type of
		/// the newest BookingHistory row, by Date, in which this booking is the new booking, or
		/// NULL if there is none. Journal counts the actor's Journal rows that have status 'U', a
		/// Kode outside the listed values, and a Dato inside the booking's days.
		/// BookingHistoryNewBookingID is the constant 0.
		/// </summary>
		[OpusDB("SelectBookingByID", 1770, OpusAppVer.Opus60, 1341, OpusBuild.General)]
		public SP SelectBookingByID()
		{
			SP sp = new SP("SelectBookingByID", OpusAppVer.Opus60, 1341, "");
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE dbo.SelectBookingByID \n";
			_commandLine += "@BookingID int\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Booking \n";
			_commandLine += "*/ \n";
			// NOCOUNT ON suppresses row-count messages, so only result sets reach the caller.
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			_commandLine += "\n";
			// The date bounds are built as year-month-day strings with no zero padding and are
			// compared against Dato. A booking that starts at 14:30 on one day and ends at 09:00
			// on a later day counts journal rows from 00:00:00 of the first day through 23:59:59
			// of the last.
			_commandLine += "	SELECT *,  (SELECT TOP 1 Type FROM BookingHistory WHERE NewBooking_ID = bookingID ORDER BY Date DESC) AS BookingHistoryType, (Select Count(*) From Journal Where Status = 'U' AND Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= Booking.Actor_ID AND Dato BETWEEN CAST(DatePart(yyyy, Start) as varchar(4)) + '-' + CAST(DatePart(m, Start) as varchar(4)) +  '-' + CAST(DatePart(d, Start) as varchar(4)) + ' 00:00:00' AND CAST(DatePart(yyyy, [End]) as varchar(4)) + '-' + CAST(DatePart(m, [End]) as varchar(4)) +  '-' + CAST(DatePart(d, [End]) as varchar(4)) + ' 23:59:59')  AS Journal, 0 as BookingHistoryNewBookingID \n";
			_commandLine += "	FROM Booking \n";
			_commandLine += "	WHERE BookingID = @BookingID \n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;

		}
		[OpusDB("SelectBookingDynamicByID", 1780, OpusAppVer.Opus60, 1276, OpusBuild.General, OpusAppVer.Opus71, 1947)]
		public SP SelectBookingDynamicByID()
		{
			SP sp = new SP("SelectBookingDynamicByID", OpusAppVer.Opus60, 1276, "", OpusBuild.General, OpusAppVer.Opus71, 1947);
			_commandLine = "";

			_commandLine += "            CREATE PROCEDURE dbo.SelectBookingDynamicByID\n";
			_commandLine += "@BookingID int,\n";
			_commandLine += "@Period bit = 0,\n";
			_commandLine += "@Resource bit = 0,\n";
			_commandLine += "@Employee bit = 0,\n";
			_commandLine += "@Patient bit = 0,\n";
			_commandLine += "@User	bit = 0,\n";
			_commandLine += "@Treatment bit = 0,\n";
			_commandLine += "@BookingHistory bit = 0,\n";
			_commandLine += "@SMS bit = 0\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Booking		always \n";
			_commandLine += "Table	Period		optional\n";
			_commandLine += "Table	Resource	optional\n";
			_commandLine += "Table 	Employee	optional\n";
			_commandLine += "Table 	Patient	optional\n";
			_commandLine += "Table	User		optional\n";
			_commandLine += "Table 	Treatment	optional\n";
			_commandLine += "Table	BookingHistory	optional\n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			// This procedure calls SelectBookingByID, so that procedure must already exist on the
			// server when this one runs.
			_commandLine += "Exec SelectBookingByID @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Period  = 1)	\n";
			// Each Period row carries Booking.TS_Booking from the join, which gives the caller the
			// booking's current timestamp alongside every period.
			_commandLine += "	SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Booking.TS_Booking\n";
			_commandLine += "	FROM (Period INNER JOIN Booking ON BookingID = Booking_ID) \n";
			_commandLine += "	WHERE Booking_ID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Resource  = 1)	\n";
			_commandLine += "	SELECT BookingID,  ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description]\n";
			_commandLine += "	FROM Resource INNER JOIN Booking ON ResourceID = Resource_ID\n";
			_commandLine += "	WHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Employee  = 1)	\n";
			// The employee number is padded to four digits: 12 becomes '0000' + '12' = '000012',
			// and RIGHT(…, 4) gives '0012'. Because this is a LEFT JOIN, the booking row is still
			// returned, with NULL columns, when no employee matches RespEmployee_ID.
			_commandLine += "	SELECT BookingID,  ActorID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo\n";
			_commandLine += "	FROM Booking  LEFT JOIN Employee ON ActorID = RespEmployee_ID\n";
			_commandLine += "	WHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Patient  = 1)	\n";
			_commandLine += "	SELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, DisplayedPersonalNo, PersonalNo, DisplayedName\n";
			// A patient row appears only when the actor exists in both MainActor and
			// CustomerActor. Otherwise this set is empty.
			_commandLine += "	FROM MainActor MA INNER JOIN CustomerActor CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON MA.ActorID = Actor_ID\n";
			_commandLine += "	WHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@User  = 1)	\n";
			_commandLine += "	SELECT BookingID,  UserID, ShortName\n";
			_commandLine += "	FROM [User] INNER JOIN Booking ON UserID = RegByUser_ID\n";
			_commandLine += "	WHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Treatment = 1)	\n";
			_commandLine += "begin\n";
			// When Treatment.Name is '', the first 20 characters of Text stand in as the name, and
			// ISNULL turns a NULL Text into spaces. The inner joins drop any link whose treatment
			// lacks a TreatmentCode, ItemCode or ItemCodeGroup row. Note that ItemCode is joined
			// on ItemCodeID equal to the TreatmentCodeID.
			_commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID\n";
			_commandLine += "	FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine += "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			_commandLine += "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			_commandLine += "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			_commandLine += "	WHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "	\n";
			// This second treatment query is inside the same BEGIN/END as the first, so it runs
			// only when @Treatment is 1.
			_commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			// Only links whose DentalRecord_ID matches a Journal ID appear here, so a treatment
			// with no journal record shows up in the first set but not in this one.
			_commandLine += "	FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
			_commandLine += "	WHERE BookingID = @BookingID \n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "if (@BookingHistory = 1)	\n";
			_commandLine += "begin\n";
			// This first history set returns the rows in which the requested booking is the old
			// booking.
			_commandLine += "	SELECT BookingHistory.*\n";
			_commandLine += "	FROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.OldBooking_ID \n";
			_commandLine += "	WHERE BookingID = @BookingID	\n";
			_commandLine += "\n";
			// As with the treatments, both history SELECTs belong to the IF. This one returns the
			// rows where the booking is the new booking.
			_commandLine += "	SELECT BookingHistory.*\n";
			_commandLine += "	FROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID \n";
			_commandLine += "	WHERE BookingID = @BookingID	\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "	\n";
			_commandLine += "if (@SMS = 1)	\n";
			_commandLine += "   SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status, SMS.SMSID, SMS.OpusChrypto \n";
			// Links whose SMS_ID has no matching SMS row are dropped by the inner join.
			_commandLine += "	FROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  \n";
			_commandLine += "	INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n";
			_commandLine += "	WHERE BookingID = @BookingID	\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;

		}
		/// <summary>
		/// Builds the list query as a string, appends a WHERE clause chosen from the filters and a
		/// fixed ORDER BY, and runs the result through sp_executesql. The selected columns match
		/// SelectBookingByID except that there is no BookingHistoryNewBookingID.
		/// </summary>
		[OpusDB("SelectBookingList", 1790, OpusAppVer.Opus60, 1175, OpusBuild.General)]
		public SP SelectBookingList()
		{
			SP sp = new SP("SelectBookingList", OpusAppVer.Opus60, 1175, "");
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE dbo.SelectBookingList\n";
			_commandLine += "@GetFromDate DateTime = null,\n";
			_commandLine += "@GetToDate DateTime = null,\n";
			// @EmployeeID and @Resources are comma-separated id lists. Spaces are stripped before
			// matching, so "3, 15" behaves like "3,15".
			_commandLine += "@EmployeeID varchar(500),\n";
			_commandLine += "@Resources varchar(500),\n";
			_commandLine += "@SearchCriteria tinyint = 0\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Booking \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			_commandLine += "DECLARE @FromDateText varchar(25)\n";
			_commandLine += "DECLARE @ToDateText varchar(25)\n";
			_commandLine += "DECLARE @Select varchar(3000)\n";
			_commandLine += "DECLARE @OrderBy varchar(50)\n";
			_commandLine += "DECLARE @Where varchar(500)\n";
			_commandLine += "DECLARE @SelectBookingList nvarchar(4000)\n";
			_commandLine += "\n";
			// Quotes are doubled because this text becomes part of a string literal: each ''''
			// yields one quote in @Select, and ''-'' inside a literal becomes '-'.
			_commandLine += "SET @Select = N'SELECT *,  (SELECT TOP 1 Type FROM BookingHistory WHERE NewBooking_ID = bookingID ORDER BY Date DESC) AS BookingHistoryType, (Select Count(*) From Journal Where Status = ' + '''' + 'U' + '''' + ' AND Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= Booking.Actor_ID AND Dato BETWEEN'\n";
			_commandLine += "SET @Select = @Select + ' CAST(DatePart(yyyy, Start) as varchar(4)) + ''-'' + CAST(DatePart(m, Start) as varchar(4)) +  ''-'' + CAST(DatePart(d, Start) as varchar(4)) + '' 00:00:00'''\n";
			_commandLine += "SET @Select = @Select + ' AND CAST(DatePart(yyyy, [End]) as varchar(4)) + ''-'' + CAST(DatePart(m, [End]) as varchar(4)) +  ''-'' + CAST(DatePart(d, [End]) as varchar(4)) + '' 23:59:59'') AS Journal FROM Booking'\n";
			_commandLine += "SET @OrderBy = N' ORDER BY Start, RespEmployee_ID'\n";
			// When @GetFromDate is NULL this text is NULL as well, but it is only appended when
			// the date is present. The same holds for @ToDateText.
			_commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
			_commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
			_commandLine += "\n";
			// With @SearchCriteria = 1, a booking must match both the resource list and the
			// employee list. Any other value, including NULL, takes the else branch below.
			_commandLine += "if(@SearchCriteria = 1)\n";
			_commandLine += "begin\n";
			// Wrapping both the list and the id in commas prevents partial matches. The list
			// "3,15" becomes ",3,15,", so Resource_ID 15 matches '%,15,%' but Resource_ID 5 does
			// not match '%,5,%'. The names @Resources and @EmployeeID inside this text are
			// resolved through the parameters passed to sp_executesql.
			_commandLine += "	SET @Where = ' WHERE (('','' + REPLACE(@Resources, '' '', '''') + '','' LIKE ''%,'' + CAST(Resource_ID AS varchar(12)) + '',%'') AND ('','' + REPLACE(@EmployeeID, '' '', '''') + '','' LIKE ''%,'' + CAST(Booking.RespEmployee_ID AS varchar(12)) + '',%''))'\n";
			_commandLine += "end\n";
			_commandLine += "else\n";
			_commandLine += "begin\n";
			// A non-empty resource list matches either list. An empty list instead accepts any
			// booking that has a resource or a matching employee. A NULL @Resources does not
			// satisfy <> '' and also lands in the empty-list branch.
			_commandLine += "	if (@Resources <> '')\n";
			_commandLine += "		SET @Where = ' WHERE (('','' + REPLACE(@Resources, '' '', '''') + '','' LIKE ''%,'' + CAST(Resource_ID AS varchar(12)) + '',%'') OR ('','' + REPLACE(@EmployeeID, '' '', '''') + '','' LIKE ''%,'' + CAST(Booking.RespEmployee_ID AS varchar(12)) + '',%''))'\n";
			_commandLine += "	else\n";
			_commandLine += "		SET @Where = ' WHERE (NOT Resource_ID IS NULL OR ('','' + REPLACE(@EmployeeID, '' '', '''') + '','' LIKE ''%,'' + CAST(Booking.RespEmployee_ID AS varchar(12)) + '',%''))'\n";
			_commandLine += "end \n";
			_commandLine += "\n";
			// With both dates, Start must fall between the start of the first day and the end of
			// the last. With only a from date, Start must be on or after it. With only a to date,
			// [End] must be on or before it. With neither, no date condition is added.
			_commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
			_commandLine += "	SET @Where = @Where + ' AND Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
			_commandLine += "\n";
			_commandLine += "else if (not @GetFromDate is null)\n";
			_commandLine += "	SET @Where = @Where + ' AND Start >= '  + '''' + @FromDateText + ''''\n";
			_commandLine += "	\n";
			_commandLine += "else if ( not @GetToDate is null)\n";
			_commandLine += "	SET @Where = @Where + ' AND [End] <=  ' + '''' + @ToDateText + ''''\n";
			_commandLine += "	\n";
			_commandLine += "--else\n";
			_commandLine += "	--Nothing else\n";
			_commandLine += "\n";
			// @Where is assigned on every branch above, so this concatenation always produces a
			// complete statement.
			_commandLine += "SET @SelectBookingList =  @Select + @Where + @OrderBy\n";
			_commandLine += "\n";
			_commandLine += "--print @SelectBookingList\n";
			// sp_executesql takes the statement as nvarchar, which is why @SelectBookingList is
			// declared nvarchar(4000). The parameter list declares the same types as the outer
			// parameters.
			_commandLine += "EXEC sp_executesql @SelectBookingList, N'@Resources varchar(500), @EmployeeID varchar(500)', @Resources, @EmployeeID\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;

		}
	}
}
