/*
 * Builds the T-SQL source for several stored procedures, each as CREATE PROCEDURE text, for
 * preblocks, ghost bookings and booking history. Every method follows the same steps. It creates
 * an SP object with a name and version values that repeat those in its OpusDB attribute, clears
 * the shared _commandLine field, appends the procedure text line by line, copies it into
 * sp.CommandLine and returns the SP. Because _commandLine is one field reused by every method,
 * each method must reset it before appending. InsertGhostBooking is built twice with different
 * version ranges; the later text adds a timestamp guard on the original booking.
 */
using OPUS.DataAccess;
using OPUS.Main;

namespace OPUS.DataAccess 
{
/// <summary>
/// Class that holds stored procedures
/// </summary>
internal partial class OpusSP
{

///<summary>
///UpgradeEntry:
///FileVersion: 1.1.0.290
///dated: 20050823
///
///SelectPreblockDynamic
///
///Updated for V47:
///Added new parameters EmployeeID varchar(500) =  '' to fetch  preblock for employee and not only resources
///Where changed
///</summary>

[OpusDB("SelectPreblockDynamic", 2655, OpusAppVer.Opus60, 0, (OpusBuild)short.MaxValue, OpusAppVer.Opus60, 1283)]
public SP SelectPreblockDynamic1283()
{

  // The name and version arguments match the OpusDB attribute above, except for the number that
  // only the attribute carries.
  SP sp = new SP("SelectPreblockDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1283);
  // Without this reset, the text appended by the previously called builder would end up in front
  // of this CREATE PROCEDURE.
  _commandLine  = "";
  _commandLine += "CREATE PROCEDURE dbo.SelectPreblockDynamic\n";
  _commandLine += "@Resource bit = 0,\n";
  _commandLine += "@lnkPreblockItemCodeGroup bit = 0,\n";
  _commandLine += "@GetFromDate DateTime = null,\n";
  _commandLine += "@GetToDate DateTime = null,\n";
  // @EmployeeID has a default, but @Resources has none, so callers must always pass the resource
  // list.
  _commandLine += "@EmployeeID varchar(500) =  '',\n";
  _commandLine += "@Resources varchar(500)\n";
  _commandLine += "AS \n";
  _commandLine += "/* \n";
  _commandLine += "Returns: \n";
  _commandLine += "Table \tPreblock\talways \n";
  _commandLine += "\n";
  _commandLine += "*/ \n";
  _commandLine += "SET NOCOUNT ON; \n";
  // The statement is held in nvarchar because sp_executesql accepts only Unicode statement text.
  _commandLine += "DECLARE @Select nvarchar(4000)\n";
  _commandLine += "DECLARE @FromDateText varchar(25)\n";
  _commandLine += "DECLARE @ToDateText varchar(25)\n";
  _commandLine += "DECLARE @Where varchar(2000)\n";
  _commandLine += "\n";
  // Dates are built from DatePart values with no zero padding, so month 3 and day 5 give a '-3-5'
  // part. If @GetFromDate is NULL, the whole expression becomes NULL under the default
  // concatenation setting.
  _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
  // The end of the range is set to 23:59:59, so rows starting at any time on the last day still
  // fall inside it.
  _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
  _commandLine += "\n";
  // Both ID lists are pasted straight into the dynamic WHERE text. Any character other than a
  // digit, comma or space therefore stops the procedure with a severity 16 error, and no result
  // set is returned.
  _commandLine += "if (@Resources LIKE '%[^0-9, ]%' OR @EmployeeID LIKE '%[^0-9, ]%')\n";
  _commandLine += "BEGIN\n";
  _commandLine += "\tRAISERROR('Invalid ID list', 16, 1)\n";
  _commandLine += "\tRETURN\n";
  _commandLine += "END\n";
  _commandLine += "\n";
  // When resources are given, a row matches in two cases. Either its resource is in the list (or
  // NULL) and its employee is in the list, or its resource is in the list and it has no employee.
  _commandLine += "if (@Resources <> '')\n";
  _commandLine += "BEGIN\n";
  // The opening parentheses here are closed at the end of the employee clause and of the OR clause
  // below, so the three lines must change together.
  _commandLine += "\tSET @Where = ' WHERE (((Preblock.Resource_ID IN ('  +  @Resources + ') OR Preblock.Resource_ID IS NULL ) '\n";
  _commandLine += "\t--SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
  // The cast keeps the full 500 characters of the parameter, so a long employee list is not cut
  // short.
  _commandLine += "\tSET @Where = @Where + '  AND Preblock.Employee_ID IN( ' + CAST(@EmployeeID as varchar(500)) +'))'\n";
  _commandLine += "\tSET @Where = @Where + ' OR ((Preblock.Resource_ID IN ('  +  @Resources + ') AND Preblock.Employee_ID IS NULL)))'\n";
  _commandLine += "END\n";
  _commandLine += "else\n";
  _commandLine += "BEGIN\n";
  // Without a resource list, only the employee list filters the rows.
  _commandLine += "\tSET @Where = '  WHERE Preblock.Employee_ID  IN( ' + CAST(@EmployeeID as varchar(500)) +')'\n";
  _commandLine += "END\n";
  _commandLine += "\n";
  // Three date cases are handled. With both dates, Start must lie between them. With only a from
  // date, Start must be on or after it. With only a to date, the [End] column rather than Start is
  // compared. With neither date, no date condition is added.
  _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
  // Each '''' inside a T-SQL string literal yields one quote character, so the date text appears
  // quoted in the generated statement, as in BETWEEN 'from' AND 'to'.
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
  // This first result set is always returned. The @Where text starts with spaces, so it can be
  // appended directly after the table name.
  _commandLine += "SET @Select = 'SELECT * FROM Preblock ' + @Where\n";
  _commandLine += "EXEC sp_executesql @Select\n";
  _commandLine += "\n";
  // The optional resource result set reuses the same @Where, so it covers exactly the preblocks
  // returned above. Its position in the output depends on this flag.
  _commandLine += "if (@Resource  = 1)\t\n";
  _commandLine += "\tbegin\n";
  _commandLine += "\t\tSET @Select = 'SELECT PreblockID, ResourceID, ResourceName, Resource.Description FROM Resource INNER JOIN Preblock ON ResourceID = Resource_ID'\n";
  _commandLine += "\t\tSET @Select = @Select + @Where\n";
  _commandLine += "\t\tEXEC sp_executesql @Select\n";
  _commandLine += "\tend\n";
  _commandLine += "\n";
  // Result sets come back in a fixed order: Preblock, then Resource if requested, then item code
  // groups if requested. A caller that sets only this flag gets the item code groups as the second
  // set.
  _commandLine += "if (@lnkPreblockItemCodeGroup  = 1)\t\n";
  _commandLine += "begin\n";
  // The LEFT JOIN keeps link rows whose item code group is missing; those rows carry NULL names
  // and colour.
  _commandLine += "\t\tSET @Select = 'select lnkPreblockItemCodeGroup.*, ItemCodeGroup.FullName, ItemCodeGroup.shortName, ItemCodeGroup.ColourInScheduler from lnkPreblockItemCodeGroup '\n";
  _commandLine += "\t\tSET @Select = @Select + ' LEFT JOIN ItemCodeGroup ON lnkPreblockItemCodeGroup.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID'\n";
  _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Preblock ON Preblock.PreblockID = lnkPreblockItemCodeGroup.Preblock_ID'\n";
  _commandLine += "\t\tSET @Select = @Select + @Where\n";
  _commandLine += "\t\tEXEC sp_executesql @Select\n";
  _commandLine += "\n";
  _commandLine += "end \n";
  _commandLine += "\n";
  _commandLine += "\n";
  _commandLine += "\t\n";
  _commandLine += "\n";
  _commandLine += "\t\t\n";
  _commandLine += "RETURN\n";
sp.CommandLine = _commandLine;
return sp;
}


///<summary>
///UpgradeEntry:
///FileVersion: 7.1.26.0
///dated: 20150720
///
///SelectGhostBookingDynamic
///Added 
///
///</summary>

[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1262, (OpusBuild)short.MaxValue, OpusAppVer.Opus60, 1288)]
public SP SelectGhostBookingDynamic1288()
{

  // The version values passed here match the attribute above, except for the number that only the
  // attribute carries.
  SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 1262, "", OpusAppVer.Opus60, 1288);
  _commandLine  = "";
  _commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
  _commandLine += "@Business_ID int,\n";
  _commandLine += "@Employee_ID int,\n";
  _commandLine += "@Patient_ID int,\n";
  _commandLine += "@OnlyActivePatients bit,\n";
  _commandLine += "@Period bit = 0,\n";
  _commandLine += "@Appointments bit = 0,\n";
  _commandLine += "@Treatment bit = 0,\n";
  _commandLine += "@DentalRecord bit = 0,\n";
  _commandLine += "@BookingHistory bit = 0\n";
  _commandLine += "AS \n";
  _commandLine += "/* \n";
  _commandLine += "Returns: \n";
  _commandLine += "Table \tGhostBooking\talways \n";
  _commandLine += "*/ \n";
  _commandLine += "SET NOCOUNT ON; \n";
  _commandLine += "\n";
  // Although named like text, this variable is a DateTime. CONVERT style 112 gives yyyymmdd, and
  // adding midnight yields the start of today, which the appointments filter uses below.
  _commandLine += "DECLARE @FromDateText DateTime\n";
  _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
  // Matching ghost bookings are collected once into the temp table #GHOSTEN, so every optional
  // result set below filters on the same rows. BookingDate is the earliest Status = 1 booking of
  // the same customer starting now or later, or NULL if there is none.
  _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
  _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
  // RIGHT('000' + number, 3) pads employee numbers to three digits, so 7 becomes '007'. A number
  // above 999 keeps only its last three digits, so 1234 becomes '234'.
  _commandLine += "\tRIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
  _commandLine += "\tRIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
  _commandLine += "\tinto #GHOSTEN\n";
  _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
  _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
  _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
  _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
  // A value of 0 turns each filter off: @Employee_ID = 0 matches every employee. For
  // @OnlyActivePatients, 1 keeps only active customers, which also drops ghost bookings that have
  // no customer row, since the NULL comparison fails.
  _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
  _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
  _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
  _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
  _commandLine += "\tORDER BY GhostBookingID\n";
  _commandLine += "\n";
  // The ghost booking rows are always the first result set.
  _commandLine += "\tSELECT * FROM #GHOSTEN\n";
  // Period rows are linked to ghost bookings through Period.Booking_ID, which holds the
  // GhostBookingID. Employee colour stays NULL when the employee row is missing.
  _commandLine += "if (@Period  = 1)\t\n";
  _commandLine += "BEGIN\n";
  _commandLine += "\tSELECT \n";
  _commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
  _commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
  _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
  _commandLine += "END\n";
  _commandLine += "\n";
  _commandLine += "\n";
  // This set returns every booking of the same customer (Actor_ID) from the start of today, so one
  // ghost booking can produce several rows. They are ordered by ghost booking and then by start
  // time.
  _commandLine += "if (@Appointments  = 1)\t\n";
  _commandLine += "BEGIN\n";
  _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
  _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
  _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
  _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
  _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
  _commandLine += "\tAND [Start] >= @FromDateText\n";
  _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
  _commandLine += "END\n";
  _commandLine += "\n";
  // When Treatment.Name is empty, the name is taken from the first 20 characters of Text, or 20
  // spaces when Text is NULL. The inner joins drop treatments that lack a treatment code, item
  // code or item code group.
  _commandLine += "if (@Treatment = 1)\t\n";
  _commandLine += "BEGIN\n";
  _commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
  _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
  _commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
  _commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
  _commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
  _commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
  _commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
  _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
  _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
  _commandLine += "END\n";
  _commandLine += "\t\n";
  // Treatment links are joined to Journal through DentalRecord_ID, and Journal columns are renamed
  // to the aliases the caller reads, such as RecordID and PriceRate.
  _commandLine += "if (@DentalRecord = 1)\t\n";
  _commandLine += "BEGIN\n";
  _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
  _commandLine += "\tFROM lnkBookingTreatment \n";
  _commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
  _commandLine += "\tINNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
  _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
  _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
  _commandLine += "\n";
  _commandLine += "END\n";
  _commandLine += "\n";
  _commandLine += "\t\n";
  // History rows are matched on OldBooking_ID equal to the ghost booking's original booking, and
  // only types 3, 4 and 5 are kept. The IN filter on #GHOSTEN makes the LEFT JOIN behave like an
  // inner join here.
  _commandLine += "if (@BookingHistory = 1)\t\n";
  _commandLine += "BEGIN\n";
  _commandLine += "\tSELECT  GhostBooking.GhostBookingID, BookingHistory.*\n";
  _commandLine += "\tFROM BookingHistory \n";
  _commandLine += "\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
  _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
  _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
  _commandLine += "\tAND Type IN (3, 4, 5)\n";
  _commandLine += "\tORDER BY GhostBookingID\n";
  _commandLine += "\t\n";
  _commandLine += "END\n";
  // The output order is fixed: ghost bookings, then each flagged set in the order of the tests
  // above.
  _commandLine += "RETURN\n";
sp.CommandLine = _commandLine;
return sp;
}


///<summary>
///UpgradeEntry:
///FileVersion: 5.8.884.5
///dated: 20110113
///
///InsertBookingHistory
///Updated for V58
///
///</summary>

[OpusDB("InsertBookingHistory", 2645, OpusAppVer.Opus60, 1183, (OpusBuild)short.MaxValue, OpusAppVer.Opus60, 1288)]
public SP InsertBookingHistory1288()
{

  // The version values passed here match the attribute above, except for the number that only the
  // attribute carries.
  SP sp = new SP("InsertBookingHistory", OpusAppVer.Opus60, 1183, "", OpusAppVer.Opus60, 1288);
  _commandLine  = "";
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
  _commandLine += "@Type tinyint\n";
  _commandLine += ")\n";
  _commandLine += "AS \n";
  // NOCOUNT is OFF here, so affected-row counts are reported to the caller along with the returned
  // row.
  _commandLine += "SET NOCOUNT OFF; \n";
  _commandLine += "\n";
  _commandLine += "\n";
  // A positive ID updates only NewBooking_ID of that existing row and returns it; all other
  // parameters are ignored in this branch. Zero or a negative value takes the insert branch.
  _commandLine += "if (@BookingHistoryID > 0) \n";
  _commandLine += " BEGIN UPDATE BookingHistory SET NewBooking_ID = @NewBooking_ID WHERE BookingHistoryID = @BookingHistoryID \n";
  _commandLine += "\n";
  _commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @BookingHistoryID\n";
  _commandLine += " END \n";
  _commandLine += " else \n";
  _commandLine += " BEGIN \n";
  // @Date defaults to the current time only when a new row is inserted.
  _commandLine += "if (@Date is null)  set @Date = getDate()\n";
  _commandLine += "\n";
  _commandLine += "INSERT INTO BookingHistory (OriginalBooking_ID, NewBooking_ID, OldBooking_ID, [User_ID], [Date], OnPatientsDemand, Reason, Type)\n";
  _commandLine += "VALUES( @OriginalBooking_ID, @NewBooking_ID, @OldBooking_ID, @User_ID, @Date, @OnPatientsDemand, @Reason, @Type)\n";
  _commandLine += "\n";
  // The row just inserted is read back through the identity value the insert produced, so the
  // caller gets its new BookingHistoryID.
  _commandLine += "SELECT * FROM BookingHistory WHERE BookingHistoryID = @@Identity\n";
  _commandLine += " END \n";
sp.CommandLine = _commandLine;
return sp;
}


///<summary>
///UpgradeEntry:
///FileVersion: 5.9.14.0
///dated: 20110125
///
///InsertGhostBooking
///V5.9 Added GhostType, ShortNotice, Priority
///
///</summary>
[OpusDB("InsertGhostBooking", 2640, OpusAppVer.Opus60, 0, (OpusBuild)short.MaxValue, OpusAppVer.Opus60, 1288)]
public SP InsertGhostBooking1288()
{

  // The version values passed here match the attribute above, except for the number that only the
  // attribute carries.
  SP sp = new SP("InsertGhostBooking", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1288);
  _commandLine  = "";
  _commandLine += "CREATE PROCEDURE dbo.InsertGhostBooking\n";
  _commandLine += "( \n";
  _commandLine += "@Business_ID int,\n";
  _commandLine += "@BookingDuration_ID int,\n";
  _commandLine += "@Meeting_ID int,\n";
  _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
  _commandLine += "@RegByUser_ID int,\n";
  _commandLine += "@RegDate smalldatetime = null,\n";
  _commandLine += "@RevDate smalldatetime = null,\n";
  _commandLine += "@Duration int,\n";
  _commandLine += "@AllDayEvent bit,\n";
  _commandLine += "@IsRecurring bit,\n";
  _commandLine += "@Description varchar(300), \n";
  _commandLine += "@BookingCode int,\n";
  _commandLine += "@Busy bit,\n";
  _commandLine += "@Private bit,\n";
  _commandLine += "@Actor_ID int,\n";
  _commandLine += "@RespEmployee_ID int, \n";
  _commandLine += "@OriginalBooking_ID int,\n";
  _commandLine += "@GhostType tinyint,\n";
  _commandLine += "@ShortNotice bit,\n";
  _commandLine += "@Priority tinyint,\n";
  _commandLine += "@Notes varchar(1000)\n";
  _commandLine += ")\n";
  _commandLine += "AS \n";
  _commandLine += "SET NOCOUNT OFF; \n";
  _commandLine += "\n";
  _commandLine += "DECLARE @ID as int\n";
  _commandLine += "\n";
  // Missing registration and revision dates both default to the current time.
  _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
  _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
  _commandLine += "\n";
  // With XACT_ABORT ON, a runtime error in either insert rolls back the whole transaction. The
  // base row and the ghost row are therefore written together or not at all.
  _commandLine += "SET XACT_ABORT ON\n";
  _commandLine += "BEGIN TRAN\n";
  _commandLine += "\n";
  _commandLine += "INSERT INTO BaseBookingObject\n";
  _commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
  _commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
  _commandLine += "\n";
  // The identity created by the BaseBookingObject insert becomes the GhostBookingID of the second
  // row, so both tables share one key. This line must stay directly after the first insert.
  _commandLine += "SET @ID = @@Identity\n";
  _commandLine += "\n";
  _commandLine += "INSERT INTO GhostBookingObject (GhostBookingID, OriginalBooking_ID, Actor_ID, RespEmployee_ID, GhostType, ShortNotice, Priority, Notes)\n";
  _commandLine += "VALUES(@ID, @OriginalBooking_ID, @Actor_ID, @RespEmployee_ID, @GhostType, @ShortNotice, @Priority, @Notes)\n";
  _commandLine += "\n";
  _commandLine += "COMMIT TRAN\n";
  _commandLine += "\n";
  // After the commit, the new ghost booking is returned through SelectGhostBookingByID using the
  // shared key.
  _commandLine += "Exec SelectGhostBookingByID @ID\n";
sp.CommandLine = _commandLine;
return sp;
}



///<summary>
///UpgradeEntry:
///FileVersion: 7.1.714.0
///dated: 20181102
///
///InsertGhostBooking
///Lock on booking to prevent multiple registrations
///
///</summary>
[OpusDB("InsertGhostBooking", 2640, OpusAppVer.Opus60, 1288, (OpusBuild)short.MaxValue, OpusAppVer.Opus71, 1820)]
public SP InsertGhostBooking1820()
{

  // This text carries a later version range than InsertGhostBooking1288 and differs from it by the
  // @TS_Booking guard.
  SP sp = new SP("InsertGhostBooking", OpusAppVer.Opus60, 1288, "", OpusAppVer.Opus71, 1820);
  _commandLine  = "";
  _commandLine += "CREATE PROCEDURE dbo.InsertGhostBooking\n";
  _commandLine += "( \n";
  _commandLine += "@Business_ID int,\n";
  _commandLine += "@BookingDuration_ID int,\n";
  _commandLine += "@Meeting_ID int,\n";
  _commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
  _commandLine += "@RegByUser_ID int,\n";
  _commandLine += "@RegDate smalldatetime = null,\n";
  _commandLine += "@RevDate smalldatetime = null,\n";
  _commandLine += "@Duration int,\n";
  _commandLine += "@AllDayEvent bit,\n";
  _commandLine += "@IsRecurring bit,\n";
  _commandLine += "@Description varchar(300), \n";
  _commandLine += "@BookingCode int,\n";
  _commandLine += "@Busy bit,\n";
  _commandLine += "@Private bit,\n";
  _commandLine += "@Actor_ID int,\n";
  _commandLine += "@RespEmployee_ID int, \n";
  _commandLine += "@OriginalBooking_ID int,\n";
  _commandLine += "@GhostType tinyint,\n";
  _commandLine += "@ShortNotice bit,\n";
  _commandLine += "@Priority tinyint,\n";
  _commandLine += "@Notes varchar(1000),\n";
  // The caller passes the TS_Booking value it last read for the original booking, and both inserts
  // compare it with the current one.
  _commandLine += "@TS_Booking timestamp\n";
  _commandLine += ")\n";
  _commandLine += "AS \n";
  _commandLine += "SET NOCOUNT OFF; \n";
  _commandLine += "\n";
  _commandLine += "DECLARE @ID as int\n";
  _commandLine += "\n";
  _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
  _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
  _commandLine += "\n";
  _commandLine += "SET XACT_ABORT ON\n";
  _commandLine += "BEGIN TRAN\n";
  _commandLine += "\n";
  _commandLine += "INSERT INTO BaseBookingObject\n";
  _commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
  _commandLine += "--VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
  // INSERT ... SELECT TOP 1 replaces VALUES, so a row is written only if the original booking
  // still carries the given timestamp. If the booking has changed since it was read, no row is
  // inserted. When both @OriginalBooking_ID and @TS_Booking are NULL, any Booking row satisfies
  // the condition, so an empty Booking table also inserts nothing.
  _commandLine += "SELECT TOP 1 @Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private\n";
  _commandLine += "FROM Booking WHERE (BookingID = @OriginalBooking_ID AND TS_Booking = @TS_Booking) OR (@OriginalBooking_ID is null AND @TS_Booking is null)\n";
  _commandLine += "\n";
  // If no row was inserted, @ID stays NULL.
  _commandLine += "SET @ID = CASE WHEN @@ROWCOUNT > 0 THEN @@Identity END\n";
  _commandLine += "\n";
  _commandLine += "INSERT INTO GhostBookingObject (GhostBookingID, OriginalBooking_ID, Actor_ID, RespEmployee_ID, GhostType, ShortNotice, Priority, Notes)\n";
  _commandLine += "--VALUES(@ID, @OriginalBooking_ID, @Actor_ID, @RespEmployee_ID, @GhostType, @ShortNotice, @Priority, @Notes)\n";
  // The same guard is repeated so the ghost row is written only when the base row was. Both checks
  // run inside the one transaction started above.
  _commandLine += "SELECT TOP 1 @ID, @OriginalBooking_ID, @Actor_ID, @RespEmployee_ID, @GhostType, @ShortNotice, @Priority, @Notes\n";
  _commandLine += "FROM Booking WHERE  (BookingID = @OriginalBooking_ID AND TS_Booking = @TS_Booking) OR (@OriginalBooking_ID is null AND @TS_Booking is null)\n";
  _commandLine += "\n";
  _commandLine += "COMMIT TRAN\n";
  _commandLine += "\n";
  // When the timestamp guard blocked both inserts, @ID is NULL here and is passed on to
  // SelectGhostBookingByID as NULL.
  _commandLine += "Exec SelectGhostBookingByID @ID\n";
sp.CommandLine = _commandLine;
return sp;
}
}
}
