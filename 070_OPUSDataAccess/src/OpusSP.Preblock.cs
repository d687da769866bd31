/*
 * Builds the CREATE PROCEDURE text for a set of booking, booking-history and preblock stored
 * procedures on SQL Server, one method per procedure. Each method creates an SP object with the
 * procedure's name and version values, rebuilds the shared _commandLine field from empty by
 * appending T-SQL lines, copies the result into the SP's CommandLine and returns it. Each method
 * also carries an OpusDB attribute that repeats the name and version values given to its SP
 * constructor. The code only produces text; nothing here connects to a database or runs the
 * procedures.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.SqlServer.Management.Smo;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{

		#region "Booking"
				
		/// <summary>
		/// Returns the definition of a procedure that updates a ghost booking across its base row
		/// and its ghost row inside one transaction, then returns the row through
		/// SelectGhostBookingByID.
		/// </summary>
		[OpusDB("UpdateGhostBooking", 2641, OpusAppVer.Opus71, 2598)]
		public SP UpdateGhostBooking()
		{
			#region "SP"
			// The SP gets the same name, app version and number as the attribute above, and its
			// CommandLine is filled only after the full text is assembled.
			SP spdef = new SP("UpdateGhostBooking", OpusAppVer.Opus71, 2598);
			
// Resetting the shared field first keeps text from a previously built procedure out of this one;
// every method here does the same before appending.
_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdateGhostBooking\n";
_commandLine += "(\n";
_commandLine += "@GhostBookingID int,\n";
_commandLine += "@TS_Booking timestamp,\n";
_commandLine += "@Business_ID int,\n";
_commandLine += "@BookingDuration_ID int,\n";
_commandLine += "@Meeting_ID int,\n";
_commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
// @RevDate defaults to null so callers can omit it; the body then substitutes the server's current
// time.
_commandLine += "@RevDate smalldatetime = null,\n";
_commandLine += "@Duration int,\n";
_commandLine += "@AllDayEvent bit,\n";
_commandLine += "@IsRecurring bit,\n";
_commandLine += "@Description varchar(500), \n";
_commandLine += "@BookingCode int,\n";
_commandLine += "@Busy bit,\n";
_commandLine += "@Private bit,\n";
_commandLine += "@RespEmployee_ID int, \n";
_commandLine += "@OriginalBooking_ID int,\n";
_commandLine += "@GhostType tinyint,\n";
_commandLine += "@ShortNotice bit,\n";
_commandLine += "@Priority tinyint,\n";
_commandLine += "@Notes varchar(1000),\n";
_commandLine += "@WaitinglistCategory_GUID uniqueidentifier,\n";
_commandLine += "@Difficulty tinyint\n";
_commandLine += ")\n";
_commandLine += "AS \n";
// With NOCOUNT off, the row counts of the statements are sent to the client along with any result
// sets.
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
// Both updates run between BEGIN TRAN and COMMIT TRAN, so they are committed together.
_commandLine += "BEGIN TRAN\n";
_commandLine += "\n";
_commandLine += "UPDATE BaseBookingObject\n";
// Only the shared booking columns are written to BaseBookingObject; the ghost-specific columns go
// to GhostBookingObject further down.
_commandLine += "\tSET Business_ID = @Business_ID, BookingDuration_ID = @BookingDuration_ID, Meeting_ID = @Meeting_ID, \n";
_commandLine += "\tBookingCategory_GUID = @BookingCategory_GUID,  RevDate = @RevDate, Duration = @Duration, AllDayEvent = @AllDayEvent, \n";
_commandLine += "\tIsRecurring = @IsRecurring, [Description] = @Description, \tBookingCode = @BookingCode, Busy = @Busy, Private = @Private,\n";
_commandLine += "\tWaitinglistCategory_GUID = @WaitinglistCategory_GUID, Difficulty = @Difficulty\n";
// The timestamp check is an optimistic concurrency test: if the row changed since the caller read
// @TS_Booking, no row matches and @@ROWCOUNT is 0.
_commandLine += "\tWHERE BaseBookingID = @GhostBookingID AND TS_Booking = @TS_Booking\n";
_commandLine += "\n";
// This update runs only when the base update matched, and is keyed on the ID alone.
_commandLine += "IF @@ROWCOUNT > 0\n";
_commandLine += "UPDATE GhostBookingObject\n";
_commandLine += "\tSET OriginalBooking_ID = @OriginalBooking_ID, RespEmployee_ID = @RespEmployee_ID, GhostType = @GhostType, \n";
_commandLine += "\tShortNotice = @ShortNotice, Priority = @Priority, Notes = @Notes\n";
_commandLine += "\tWHERE GhostBookingID = @GhostBookingID\n";
_commandLine += "\n";
_commandLine += "COMMIT TRAN\n";
_commandLine += "\n";
// The final select runs after the commit and returns the row as currently stored, so a caller
// whose timestamp no longer matched gets back the current data without its changes applied.
_commandLine += "Exec SelectGhostBookingByID @GhostBookingID\n";

			// CommandLine receives the finished text; _commandLine keeps that text only until the
			// next method resets it.
			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		[OpusDB("InsertBookingHistory", 2645, OpusAppVer.Opus71, 2453)]
		public SP InsertBookingHistory()
		{
			#region "SP"
			SP spdef = new SP("InsertBookingHistory", OpusAppVer.Opus71, 2453);
			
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
_commandLine += "@TS_Booking timestamp,\n";
_commandLine += "@RescheduledBy varchar(50)\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "\n";
// Example: called with @BookingHistoryID = 12, only row 12 has its NewBooking_ID replaced and is
// selected back; called with 0, the ELSE block inserts instead.
_commandLine += "IF (@BookingHistoryID > 0) \n";
_commandLine += " BEGIN UPDATE BookingHistory SET NewBooking_ID = @NewBooking_ID WHERE BookingHistoryID = @BookingHistoryID \n";
_commandLine += "\n";
_commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @BookingHistoryID\n";
_commandLine += " END \n";
_commandLine += " ELSE \n";
_commandLine += " BEGIN \n";
// The date default is applied only in the insert branch; the update branch never touches Date.
_commandLine += "IF (@Date IS NULL) SET @Date = GETDATE()\n";
_commandLine += "\n";
// INSERT with SELECT FROM Booking writes one history row per booking row matching @OldBooking_ID;
// every inserted value comes from the parameters, and Booking serves only as the existence filter,
// so if no booking matches nothing is inserted.
_commandLine += "INSERT INTO BookingHistory (OriginalBooking_ID, NewBooking_ID, OldBooking_ID, [User_ID], [Date], OnPatientsDemand, Reason, Type, RescheduledBy)\n";
_commandLine += "SELECT @OriginalBooking_ID, @NewBooking_ID, @OldBooking_ID, @User_ID, @Date, @OnPatientsDemand, @Reason, @Type, @RescheduledBy\n";
_commandLine += "FROM Booking\n";
_commandLine += "WHERE BookingID = @OldBooking_ID\n";
_commandLine += "\n";
// The new row is read back through @@Identity, the last identity value generated in the session.
_commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @@Identity\n";
_commandLine += " END \n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		/// <summary>
		/// Returns a procedure that sets NewBooking_ID on one history row by ID and selects that
		/// row back, the same work as the positive-ID branch of InsertBookingHistory.
		/// </summary>
		[OpusDB("UpdateBookingHistory", 2646, OpusAppVer.Opus60, 1183)]
		public SP UpdateBookingHistory()
		{
			#region "SP"
			SP spdef = new SP("UpdateBookingHistory", OpusAppVer.Opus60, 1183);
			
_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdateBookingHistory\n";
_commandLine += "( \n";
_commandLine += "@BookingHistoryID int,\n";
_commandLine += "@NewBooking_ID int\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "UPDATE BookingHistory SET NewBooking_ID = @NewBooking_ID \n";
_commandLine += " WHERE BookingHistoryID = @BookingHistoryID\n";
_commandLine += "\n";
_commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @BookingHistoryID\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		#endregion 

		#region "Preblock"
		[OpusDB("SelectPreblockModelDynamic", 2650, OpusAppVer.Opus71, 2120)]
		public SP SelectPreblockModelDynamic()
		{
			#region "SP"
			SP spdef = new SP("SelectPreblockModelDynamic", OpusAppVer.Opus71, 2120);
			
_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.SelectPreblockModelDynamic\n";
_commandLine += "@lnkPreblockModelItemCodeGroup bit = 0,\n";
_commandLine += "@ItemCodeGroupList bit = 0\n";
_commandLine += "AS\n";
_commandLine += "/*\n";
_commandLine += "Returns:\n";
_commandLine += "Table \tPreblockModel always\n";
_commandLine += "Table \tlnkPreblockModelItemCodeGroup optional\n";
_commandLine += "Table \tItemCodeGroup optional\n";
_commandLine += "*/\n";
// NOCOUNT is on here, so row-count messages are suppressed and only the result sets reach the
// client.
_commandLine += "SET NOCOUNT ON;\n";
_commandLine += "\n";
_commandLine += "\tSELECT * FROM PreblockModel\n";
_commandLine += "\n";
_commandLine += "   SELECT * FROM PreblockModelList\n";
_commandLine += "\n";
_commandLine += "   SELECT * FROM lnkPreblockModelList\n";
_commandLine += "\n";
// A caller reading sets by position must follow this order. Example: with both flags 1 the sets
// are PreblockModel, PreblockModelList, lnkPreblockModelList, lnkPreblockModelItemCodeGroup,
// ItemCodeGroup, lnkPreblockModelBookingCategory; with only the first flag 1, ItemCodeGroup is
// absent and the booking-category set moves up to fifth.
_commandLine += "if (@lnkPreblockModelItemCodeGroup  = 1)\t\n";
_commandLine += "\tSELECT * FROM lnkPreblockModelItemCodeGroup\n";
_commandLine += "\n";
_commandLine += "if (@ItemCodeGroupList  = 1)\t\n";
_commandLine += "\t--lista över valbara treatment grupper\n";
_commandLine += "\tSELECT * FROM itemcodegroup \n";
_commandLine += "\tWHERE itemcodegroupid in \n";
// The nested IN subqueries keep only item code groups holding at least one item code whose ID also
// appears as a treatmentcodeid in treatmentcode.
_commandLine += "\t(select itemcodegroup_ID from itemcode where itemcodeid in \n";
_commandLine += "\t(select treatmentcodeid from treatmentcode))\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "if (@lnkPreblockModelItemCodeGroup  = 1)\t\n";
_commandLine += "\tSELECT * FROM lnkPreblockModelBookingCategory\n";
_commandLine += "\n";
_commandLine += "RETURN\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		[OpusDB("InsertPreblockModel", 2651, OpusAppVer.Opus71, 2468)]
		public SP InsertPreblockModel()
		{
			#region "SP"
			SP spdef = new SP("InsertPreblockModel", OpusAppVer.Opus71, 2468);
			
_commandLine = "";
_commandLine += "            CREATE PROCEDURE dbo.InsertPreblockModel\n";
_commandLine += "( \n";
_commandLine += "@Name varchar(20), \n";
_commandLine += "@Description varchar(1000), \n";
_commandLine += "@Code varchar(5),\n";
_commandLine += "@Colour int,\n";
_commandLine += "@ValidFor tinyint,\n";
_commandLine += "@PreblockType tinyint,\n";
_commandLine += "@Expires smallint,\n";
// @AmountEachHour is declared as plain decimal, so SQL Server applies its default precision and
// scale of (18,0).
_commandLine += "@AmountEachHour decimal,\n";
_commandLine += "@UseAccumulatedAmount bit,\n";
_commandLine += "@IsBlocking bit,\n";
_commandLine += "@PatientHealthGroup tinyint,\n";
_commandLine += "@PatientHealthGroupNone tinyint,\n";
_commandLine += "@AllowAllReschedule bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "\tINSERT INTO PreblockModel ([Name],  [Description], Code, Colour, ValidFor, PreblockType, Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, AllowAllReschedule)\n";
_commandLine += "\tVALUES(@Name,  @Description, @Code, @Colour, @ValidFor, @PreblockType, @Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone, @AllowAllReschedule)\n";
_commandLine += "\n";
_commandLine += "\tSELECT * FROM PreblockModel WHERE PreblockModelID = @@Identity\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		[OpusDB("UpdatePreblockModel", 2652, OpusAppVer.Opus71, 2468)]
		public SP UpdatePreblockModel()
		{
			#region "SP"
			SP spdef = new SP("UpdatePreblockModel", OpusAppVer.Opus71, 2468);
			
_commandLine = "";
_commandLine += "           CREATE PROCEDURE dbo.UpdatePreblockModel\n";
_commandLine += "(\n";
_commandLine += "@PreblockModelID int,\n";
_commandLine += "@TS_PreblockModel timestamp,\n";
_commandLine += "@Name varchar(20), \n";
_commandLine += "@Description varchar(1000), \n";
_commandLine += "@Code varchar(5),\n";
_commandLine += "@Colour int,\n";
_commandLine += "@ValidFor tinyint,\n";
_commandLine += "@PreblockType tinyint,\n";
_commandLine += "@Expires smallint,\n";
_commandLine += "@AmountEachHour decimal,\n";
_commandLine += "@UseAccumulatedAmount bit,\n";
_commandLine += "@IsBlocking bit,\n";
_commandLine += "@PatientHealthGroup tinyint,\n";
_commandLine += "@PatientHealthGroupNone tinyint,\n";
_commandLine += "@AllowAllReschedule bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "UPDATE PreblockModel\n";
_commandLine += "\tSET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
_commandLine += "\tColour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
_commandLine += "\tAmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone, AllowAllReschedule = @AllowAllReschedule\n";
_commandLine += "\tWHERE PreblockModelID = @PreblockModelID AND TS_PreblockModel = @TS_PreblockModel\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += " SELECT * FROM PreblockModel WHERE PreblockModelID = @PreblockModelID\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		/// <summary>
		/// Returns a procedure that deletes one preblock model only when both ID and timestamp
		/// match; it returns no result set. Attribute and constructor carry a second app version
		/// and number through the named arguments opus_71 and opus71Version, besides the Opus60
		/// values.
		/// </summary>
		[OpusDB("DeletePreblockModel", 2653, OpusAppVer.Opus60, 0, opus_71: OpusAppVer.Opus71, opus71Version: 1872)]
		public SP DeletePreblockModel()
		{
			#region "SP"
			SP spdef = new SP("DeletePreblockModel", OpusAppVer.Opus60, 0, opus_71:OpusAppVer.Opus71, opus71Version:1872);
			
_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.DeletePreblockModel\n";
_commandLine += "(\n";
_commandLine += "\t@PreblockModelID int,\n";
_commandLine += "\t@TS_PreblockModel timestamp\n";
_commandLine += ")\n";
_commandLine += "AS\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "DELETE FROM PreblockModel\n";
_commandLine += "WHERE PreblockModelID = @PreblockModelID And TS_PreblockModel = @TS_PreblockModel\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		/// <summary>
		/// Returns a procedure that builds one WHERE clause as text from resource, employee and
		/// date filters and reuses it in up to four dynamic queries run by sp_executesql: preblocks
		/// always, then resources, item-code-group links and booking-category links when the flags
		/// are set.
		/// </summary>
		[OpusDB("SelectPreblockDynamic", 2655, OpusAppVer.Opus60, 1283)]
		public SP SelectPreblockDynamic()
		{
			#region "SP"
			SP spdef = new SP("SelectPreblockDynamic", OpusAppVer.Opus60, 1283);
			
_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.SelectPreblockDynamic\n";
// Both flags default to 0, so a call that passes only @Resources returns just the Preblock set.
_commandLine += "@Resource bit = 0,\n";
_commandLine += "@lnkPreblockItemCodeGroup bit = 0,\n";
_commandLine += "@GetFromDate DateTime = null,\n";
_commandLine += "@GetToDate DateTime = null,\n";
_commandLine += "@EmployeeID varchar(500) =  '',\n";
// @Resources has no default, so every call must pass it; an empty string selects the employee-only
// filter below.
_commandLine += "@Resources varchar(500)\n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table \tPreblock\talways \n";
_commandLine += "\n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
_commandLine += "DECLARE @Select nvarchar(2000)\n";
_commandLine += "DECLARE @FromDateText varchar(25)\n";
_commandLine += "DECLARE @ToDateText varchar(25)\n";
_commandLine += "DECLARE @Where varchar(1000)\n";
_commandLine += "DECLARE @ResourceList varchar(502)\n";
_commandLine += "DECLARE @EmployeeList varchar(502)\n";
_commandLine += "DECLARE @Params nvarchar(200)\n";
_commandLine += "\n";
// Spaces are stripped and the list is wrapped in commas so each ID can be searched as ',id,'.
// Example: @Resources = '3, 17' becomes ',3,17,', where CHARINDEX finds ',17,' but ',1,' has no
// match.
_commandLine += "SET @ResourceList = ',' + REPLACE(@Resources, ' ', '') + ','\n";
// The employee list is wrapped the same way; an empty @EmployeeID gives ',,', which matches no
// employee ID.
_commandLine += "SET @EmployeeList = ',' + REPLACE(CAST(@EmployeeID as varchar(500)), ' ', '') + ','\n";
// @Params declares the two lists as parameters of the dynamic text, so sp_executesql receives them
// as values instead of having them pasted into the query string.
_commandLine += "SET @Params = N'@ResourceList varchar(502), @EmployeeList varchar(502)'\n";
_commandLine += "\n";
// The dates become text covering whole days: the from date is cut to 00:00:00 and the to date
// pushed to 23:59:59. Example: year Y, month 3, day 2 at 14:30 gives 'Y-3-2 00:00:00'; month and
// day are not zero-padded.
_commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
_commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
_commandLine += "\n";
// With a resource list, a preblock matches when it is on a listed resource or has no resource and
// also belongs to a listed employee, or when it is on a listed resource with no employee. Example:
// lists ',3,' and ',9,' match resource 3 with employee 9, no resource with employee 9, and
// resource 3 with no employee, but not resource 3 with employee 8. A null @Resources takes the
// else branch, since its comparison is not true.
_commandLine += "if (@Resources <> '')\n";
_commandLine += "BEGIN\n";
_commandLine += "\tSET @Where = ' WHERE (((CHARINDEX('','' + CAST(Preblock.Resource_ID as varchar(12)) + '','', @ResourceList) > 0 OR Preblock.Resource_ID IS NULL ) '\n";
_commandLine += "\t--SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
_commandLine += "\tSET @Where = @Where + '  AND CHARINDEX('','' + CAST(Preblock.Employee_ID as varchar(12)) + '','', @EmployeeList) > 0)'\n";
_commandLine += "\tSET @Where = @Where + ' OR ((CHARINDEX('','' + CAST(Preblock.Resource_ID as varchar(12)) + '','', @ResourceList) > 0 AND Preblock.Employee_ID IS NULL)))'\n";
_commandLine += "END\n";
_commandLine += "else\n";
_commandLine += "BEGIN\n";
// Without a resource list only the employee list filters, and preblocks with a null Employee_ID
// never match.
_commandLine += "\tSET @Where = '  WHERE CHARINDEX('','' + CAST(Preblock.Employee_ID as varchar(12)) + '','', @EmployeeList) > 0'\n";
_commandLine += "END\n";
_commandLine += "\n";
// Only one date condition is added: both dates give a BETWEEN on Start, only a from date gives
// Start >=, and only a to date compares End rather than Start. The date texts are put into the
// query in quotes; with neither date there is no date condition.
_commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
_commandLine += "\tSET @Where = @Where + ' AND Preblock.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
_commandLine += "\n";
_commandLine += "else if (not @GetFromDate is null)\n";
_commandLine += "\tSET @Where = @Where + ' AND Preblock.Start >= '  + '''' + @FromDateText + ''''\n";
_commandLine += "\t\n";
_commandLine += "else if ( not @GetToDate is null)\n";
_commandLine += "\tSET @Where = @Where + ' AND Preblock.[End] <=  ' + '''' + @ToDateText + ''''\n";
_commandLine += "\n";
_commandLine += "--else\n";
_commandLine += "\t--Nothing else\n";
_commandLine += "\n";
// The first result set, always returned, holds all Preblock columns for the filtered rows.
_commandLine += "SET @Select = 'SELECT * FROM Preblock ' + @Where\n";
_commandLine += "EXEC sp_executesql @Select, @Params, @ResourceList, @EmployeeList\n";
_commandLine += "\n";
_commandLine += "if (@Resource  = 1)\t\n";
_commandLine += "\tbegin\n";
// The same WHERE text is appended to each later query; it resolves because each query joins
// Preblock under that name. The inner join leaves preblocks without a resource out of this set.
_commandLine += "\t\tSET @Select = 'SELECT PreblockID, ResourceID, ResourceName, Resource.Description FROM Resource INNER JOIN Preblock ON ResourceID = Resource_ID'\n";
_commandLine += "\t\tSET @Select = @Select + @Where\n";
_commandLine += "\t\tEXEC sp_executesql @Select, @Params, @ResourceList, @EmployeeList\n";
_commandLine += "\tend\n";
_commandLine += "\n";
// Both the item-code-group links and the booking-category links below are gated by
// @lnkPreblockItemCodeGroup, so with that flag set the caller gets two more sets in this order.
// The left join keeps link rows whose group is missing, with null group columns.
_commandLine += "if (@lnkPreblockItemCodeGroup  = 1)\t\n";
_commandLine += "begin\n";
_commandLine += "\t\tSET @Select = 'select lnkPreblockItemCodeGroup.*, ItemCodeGroup.FullName, ItemCodeGroup.shortName, ItemCodeGroup.ColourInScheduler from lnkPreblockItemCodeGroup '\n";
_commandLine += "\t\tSET @Select = @Select + ' LEFT JOIN ItemCodeGroup ON lnkPreblockItemCodeGroup.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID'\n";
_commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockItemCodeGroup.Preblock_ID'\n";
_commandLine += "\t\tSET @Select = @Select + @Where\n";
_commandLine += "\t\tEXEC sp_executesql @Select, @Params, @ResourceList, @EmployeeList\n";
_commandLine += "\n";
_commandLine += "end \n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "if (@lnkPreblockItemCodeGroup  = 1)\t\n";
_commandLine += "begin\n";
_commandLine += "\t\tSET @Select = 'select lnkPreblockBookingCategory.* from lnkPreblockBookingCategory '\n";
_commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockBookingCategory.Preblock_ID'\n";
_commandLine += "\t\tSET @Select = @Select + @Where\n";
_commandLine += "\t\tEXEC sp_executesql @Select, @Params, @ResourceList, @EmployeeList\n";
_commandLine += "\n";
_commandLine += "end \n";
_commandLine += "\n";
_commandLine += "\t\n";
_commandLine += "\n";
_commandLine += "\t\t\n";
_commandLine += "RETURN\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		[OpusDB("InsertPreblock", 2656, OpusAppVer.Opus71, 2468)]
		public SP InsertPreblock()
		{
			#region "SP"
			SP spdef = new SP("InsertPreblock", OpusAppVer.Opus71, 2468);
			
_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.InsertPreblock\n";
_commandLine += "( \n";
_commandLine += "@Employee_ID int,\n";
_commandLine += "@Resource_ID int,\n";
_commandLine += "@RegByUser_ID int,\n";
_commandLine += "@Start datetime,\n";
_commandLine += "@End datetime,\n";
_commandLine += "@Duration int,\n";
_commandLine += "@Name varchar(20), \n";
_commandLine += "@Description varchar(1000), \n";
_commandLine += "@Code varchar(5),\n";
_commandLine += "@ValidFor tinyint,\n";
_commandLine += "@PreblockType tinyint,\n";
_commandLine += "@Expires smallint,\n";
_commandLine += "@AmountEachHour decimal,\n";
_commandLine += "@UseAccumulatedAmount bit,\n";
_commandLine += "@IsBlocking bit,\n";
_commandLine += "@PatientHealthGroup tinyint,\n";
_commandLine += "@PatientHealthGroupNone tinyint,\n";
_commandLine += "@ExpireDate datetime,\n";
_commandLine += "@Colour int,\n";
_commandLine += "@Expired bit,\n";
_commandLine += "@CreatedInWorkScheduleMode bit,\n";
_commandLine += "@Business_ID int,\n";
_commandLine += "@Deleted_ID int, \n";
_commandLine += "@Parent_PreblockID int, \n";
_commandLine += "@AllowAllReschedule bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "\tINSERT INTO Preblock (Employee_ID, Resource_ID, RegByUser_ID, Start, [End], Duration, [Name],  [Description], Code, ValidFor, PreblockType, \n";
_commandLine += "\tExpires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, [ExpireDate], Colour, Expired, RegDate, CreatedInWorkScheduleMode, Deleted_ID, Business_ID, Parent_PreblockID, AllowAllReschedule)\n";
_commandLine += "\tVALUES(@Employee_ID, @Resource_ID, @RegByUser_ID, @Start, @End, @Duration, @Name,  @Description, @Code, @ValidFor, @PreblockType, \n";
_commandLine += "\t@Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone, @ExpireDate, @Colour, @Expired, GetDate(), @CreatedInWorkScheduleMode, @Deleted_ID, @Business_ID, @Parent_PreblockID, @AllowAllReschedule)\n";
_commandLine += "\n";
_commandLine += "\tSELECT * FROM Preblock WHERE PreblockID = @@Identity\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		/// <summary>
		/// Returns a procedure that rewrites one preblock when ID and timestamp both match, setting
		/// RevDate to the server time. Employee_ID and RegByUser_ID are not parameters, so an
		/// update never changes them, and the closing select returns the row by ID whether or not
		/// the update matched.
		/// </summary>
		[OpusDB("UpdatePreblock", 2657, OpusAppVer.Opus71, 2468)]
		public SP UpdatePreblock()
		{
			#region "SP"
			SP spdef = new SP("UpdatePreblock", OpusAppVer.Opus71, 2468);
			
_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.UpdatePreblock\n";
_commandLine += "(\n";
_commandLine += "@PreblockID int,\n";
_commandLine += "@TS_Preblock timestamp,\n";
_commandLine += "@Resource_ID int,\n";
_commandLine += "@Start datetime,\n";
_commandLine += "@End datetime,\n";
_commandLine += "@Duration int,\n";
_commandLine += "@Name varchar(20), \n";
_commandLine += "@Description varchar(1000), \n";
_commandLine += "@Code varchar(5),\n";
_commandLine += "@ValidFor tinyint,\n";
_commandLine += "@PreblockType tinyint,\n";
_commandLine += "@Expires smallint,\n";
_commandLine += "@AmountEachHour decimal,\n";
_commandLine += "@UseAccumulatedAmount bit,\n";
_commandLine += "@IsBlocking bit,\n";
_commandLine += "@PatientHealthGroup tinyint,\n";
_commandLine += "@PatientHealthGroupNone tinyint,\n";
_commandLine += "@ExpireDate datetime,\n";
_commandLine += "@Colour int,\n";
_commandLine += "@Expired bit,\n";
_commandLine += "@CreatedInWorkScheduleMode bit,\n";
_commandLine += "@Business_ID int,\n";
_commandLine += "@Deleted_ID int, \n";
_commandLine += "@Parent_PreblockID int ,\n";
_commandLine += "@AllowAllReschedule bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "UPDATE Preblock\n";
_commandLine += "\tSET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
_commandLine += "\tColour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
_commandLine += "\tAmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone,\n";
_commandLine += "\tResource_ID = @Resource_ID, Start = @Start, [End] = @End, Duration = @Duration, [ExpireDate] = @ExpireDate, Expired = @Expired, RevDate = GetDate(), CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, Business_ID = @Business_ID, Parent_PreblockID = @Parent_PreblockID, \n";
_commandLine += "\tAllowAllReschedule = @AllowAllReschedule \n";
_commandLine += "\tWHERE PreblockID = @PreblockID AND TS_Preblock = @TS_Preblock\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += " SELECT * FROM Preblock WHERE PreblockID = @PreblockID\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		/// <summary>
		/// Returns a procedure that deletes one preblock only when the caller's timestamp still
		/// matches, so a row changed since it was read stays in place.
		/// </summary>
		[OpusDB("DeletePreblock", 2658, OpusAppVer.Opus60, 0, opus_71: OpusAppVer.Opus71, opus71Version: 1872)]
		public SP DeletePreblock()
		{
			#region "SP"
			SP spdef = new SP("DeletePreblock", OpusAppVer.Opus60, 0, opus_71:OpusAppVer.Opus71, opus71Version:1872);
			
_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.DeletePreblock\n";
_commandLine += "(\n";
_commandLine += "\t@PreblockID int,\n";
_commandLine += "\t@TS_Preblock timestamp\n";
_commandLine += ")\n";
_commandLine += "AS\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "DELETE FROM Preblock\n";
_commandLine += "WHERE PreblockID = @PreblockID And TS_Preblock = @TS_Preblock\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		/// <summary>
		/// Returns a procedure that adds one link row between a preblock model and an item code
		/// group together with its AllowItem flag; nothing is selected back.
		/// </summary>
		[OpusDB("InsertlnkPreblockModelItemCodeGroup", 2659, OpusAppVer.Opus60, 0, opus_71: OpusAppVer.Opus71, opus71Version: 1872)]
		public SP InsertlnkPreblockModelItemCodeGroup()
		{
			#region "SP"
			SP spdef = new SP("InsertlnkPreblockModelItemCodeGroup", OpusAppVer.Opus60, 0, opus_71:OpusAppVer.Opus71, opus71Version:1872);
			
_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.InsertlnkPreblockModelItemCodeGroup\n";
_commandLine += "( \n";
_commandLine += "@PreblockModel_ID int,\n";
_commandLine += "@ItemCodeGroup_ID int,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "\tINSERT INTO lnkPreblockModelItemCodeGroup (PreblockModel_ID, ItemCodeGroup_ID, AllowItem)\n";
_commandLine += "\tVALUES(@PreblockModel_ID, @ItemCodeGroup_ID, @AllowItem)\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion
		}
		/// <summary>
		/// Returns a procedure that adds one link row between a preblock model and a booking
		/// category GUID with its AllowItem flag, in the same form as the item-code-group link
		/// insert; attribute and constructor carry both an Opus60 and an Opus71 version value.
		/// </summary>
		[OpusDB("InsertlnkPreblockModelBookingCategory", 2665, OpusAppVer.Opus60, 1283, opus_71: OpusAppVer.Opus71, opus71Version: 1872)]
		public SP InsertlnkPreblockModelBookingCategory()
		{
			#region "SP"
			SP spdef = new SP("InsertlnkPreblockModelBookingCategory", OpusAppVer.Opus60, 1283, opus_71:OpusAppVer.Opus71, opus71Version:1872);
			
_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.InsertlnkPreblockModelBookingCategory\n";
_commandLine += "( \n";
_commandLine += "@PreblockModel_ID int,\n";
_commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
_commandLine += "\tINSERT INTO lnkPreblockModelBookingCategory (PreblockModel_ID, BookingCategory_GUID, AllowItem)\n";
_commandLine += "\tVALUES(@PreblockModel_ID, @BookingCategory_GUID, @AllowItem)\n";

			spdef.CommandLine = _commandLine;
			return spdef;
			#endregion    			
		}
		#endregion
	}
}
