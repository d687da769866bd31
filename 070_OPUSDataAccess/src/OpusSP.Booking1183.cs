/*
 * Builds, as plain text, the CREATE PROCEDURE scripts for five stored procedures on bookings and
 * ghost bookings, and returns each one wrapped in an SP object without touching the database.
 * Every method follows one pattern: it creates an SP with the procedure name and the version
 * values also given in its OpusDB attribute, clears the shared _commandLine field, appends the
 * script line by line, then copies the finished text into sp.CommandLine. Because _commandLine is
 * instance state reused by all the methods, one method must finish before another starts on the
 * same object. Two methods emit scripts for SelectNoOfBookings, with different attribute values
 * and different bodies.
 */
namespace OPUS.DataAccess
{
	using System;
	using OPUS.Main;
	using System.Data.SqlClient;


	///<summary>
	///Stored procedures
	///</summary>
	internal partial class OpusSP
	{
		
		#region "InsertBooking"
		[OpusDB("InsertBooking", 1810, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1183)]
		public SP InsertBooking1183()
		{ 
			SP sp = new SP("InsertBooking", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1183);
			// Clearing the field first is required because every method here shares it; without
			// this, the script would be appended to whatever text the previous call left behind.
			this._commandLine="";
			this._commandLine += " CREATE PROCEDURE dbo.InsertBooking\n";
			this._commandLine += "( \n";
			this._commandLine += "@Business_ID int,\n";
			this._commandLine += "@OriginalBookingID int = null,\n";
			this._commandLine += "@BookingDuration_ID int,\n";
			this._commandLine += "@Meeting_ID int,\n";
			this._commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
			this._commandLine += "@RegByUser_ID int,\n";
			this._commandLine += "@RegDate smalldatetime = null,\n";
			this._commandLine += "@RevDate smalldatetime = null,\n";
			this._commandLine += "@Duration int,\n";
			this._commandLine += "@AllDayEvent bit,\n";
			this._commandLine += "@IsRecurring bit,\n";
			this._commandLine += "@Description varchar(300), \n";
			this._commandLine += "@BookingCode int,\n";
			this._commandLine += "@Busy bit,\n";
			this._commandLine += "@Private bit,\n";
			this._commandLine += "@Actor_ID int,\n";
			this._commandLine += "@RespEmployee_ID int, \n";
			this._commandLine += "@Recall_GUID uniqueidentifier,\n";
			this._commandLine += "@RecallBatch_GUID uniqueidentifier,\n";
			this._commandLine += "@Resource_ID int,\n";
			this._commandLine += "@Start smalldatetime,\n";
			this._commandLine += "@End smalldatetime,\n";
			this._commandLine += "@Status smallint, \n";
			this._commandLine += "@SetToBeCalled bit, \n";
			this._commandLine += "@Called bit, \n";
			this._commandLine += "@AnnouncedDidNotTurnedUp smalldatetime = null,\n";
			this._commandLine += "@QuickCallSystem bit, \n";
			this._commandLine += "@PatientHasArrived DateTime \n";
			this._commandLine += ")\n";
			this._commandLine += "AS \n";
			this._commandLine += "SET NOCOUNT OFF; \n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE @ID as int\n";
			this._commandLine += "\n";
			// Missing registration or revision dates fall back to the server's current date and
			// time, so a caller that omits them gets the insert time in both columns.
			this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			this._commandLine += "\n";
			// With XACT_ABORT ON, a runtime error in either INSERT rolls back the whole
			// transaction, so a failure in the BookingObject insert also undoes the
			// BaseBookingObject insert.
			this._commandLine += "SET XACT_ABORT ON\n";
			this._commandLine += "BEGIN TRAN\n";
			this._commandLine += "\n";
			this._commandLine += "INSERT INTO BaseBookingObject\n";
			this._commandLine += "\t(Business_ID, BookingDuration_ID, Meeting_ID, BookingCategory_GUID, RegByUser_ID, RegDate, RevDate, Duration, AllDayEvent, IsRecurring, [Description], BookingCode, Busy, Private)\n";
			this._commandLine += "VALUES(@Business_ID, @BookingDuration_ID, @Meeting_ID, @BookingCategory_GUID, @RegByUser_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private)\n";
			this._commandLine += "\n";
			// The new identity is saved in @ID before the second INSERT because @@Identity is
			// replaced by any later insert that generates an identity value, including inserts
			// done by triggers. The second INSERT reads @@Identity directly while it is still the
			// BaseBookingObject value.
			this._commandLine += "SET @ID = @@Identity\n";
			this._commandLine += "\n";
			this._commandLine += "INSERT INTO BookingObject\n";
			this._commandLine += "\t(BookingID, OriginalBookingID, Actor_ID, RespEmployee_ID, Recall_GUID, RecallBatch_GUID, Resource_ID, [Start], [End], Status, SetToBeCalled, Called, AnnouncedDidNotTurnedUp, QuickCallSystem, PatientHasArrived)\n";
			this._commandLine += "VALUES(@@Identity, @OriginalBookingID, @Actor_ID, @RespEmployee_ID, @Recall_GUID, @RecallBatch_GUID, @Resource_ID, @Start, @End, @Status, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @QuickCallSystem, @PatientHasArrived)\n";
			this._commandLine += "\n";
			this._commandLine += "COMMIT TRAN\n";
			this._commandLine += "\n";
			// This runs after COMMIT, so the booking read back through SelectBookingByID, by the
			// key saved in @ID, is the committed one.
			this._commandLine += "Exec SelectBookingByID @ID\n";

			// The finished script is handed to the SP only here, after every line has been
			// appended.
			sp.CommandLine=_commandLine;
			return sp;
		}
		#endregion


		
		#region "SelectGhostBookingDynamic"
		[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1158, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1183)]
		public SP SelectGhostBookingDynamic1183()
		{ 
			SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 1158, "", OpusAppVer.Opus60, 1183);
			this._commandLine="";
			this._commandLine += "          CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
			this._commandLine += "@Business_ID int,\n";
			this._commandLine += "@Employee_ID int,\n";
			this._commandLine += "@Patient_ID int,\n";
			this._commandLine += "@Period bit = 0,\n";
			this._commandLine += "@Appointments bit = 0,\n";
			this._commandLine += "@Treatment bit = 0,\n";
			this._commandLine += "@DentalRecord bit = 0\n";
			this._commandLine += "AS \n";
			this._commandLine += "/* \n";
			this._commandLine += "Returns: \n";
			this._commandLine += "Table \tGhostBooking\talways \n";
			this._commandLine += "*/ \n";
			this._commandLine += "SET NOCOUNT ON; \n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE @FromDateText DateTime\n";
			// This builds midnight of today as yyyymmdd text, which is implicitly converted to
			// DateTime whatever the session date format. It is used only
			// to drop appointments that started before today.
			this._commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
			this._commandLine += "\n";
			// BookingOriginalID names the first booking of a chain. For a linked booking 40 whose
			// OriginalBookingID is 12 it yields 12, and for booking 40 with no original it yields
			// 40. When no Booking row matches OriginalBooking_ID, the LEFT JOIN makes it NULL.
			this._commandLine += "\tSELECT GhostBooking.*,CASE WHEN Booking.OriginalBookingID IS NULL THEN Booking.BookingID ELSE Booking.OriginalBookingID END AS BookingOriginalID, \n";
			this._commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
			// The employee number is left-padded to three digits before the name: EmployeeNo 7
			// gives '0007', whose right three characters are '007', so the column reads '007 '
			// plus the displayed name. A number above 999 keeps only its last three digits.
			// RegEmployee is the customer's responsible employee, while EmpDisplayedName comes
			// from the ghost booking's own RespEmployee_ID.
			this._commandLine += "\tRIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
			this._commandLine += "\tRIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
			this._commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			this._commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
			this._commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			this._commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
			// Each filter uses the pattern "column = @p OR @p = 0", so 0 switches that filter off.
			// @Business_ID = 5 with the other two at 0 returns every ghost booking of business 5,
			// and all three at 0 returns every ghost booking. The same three filters are repeated
			// in each optional result set so all of them cover the same ghost bookings.
			this._commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			this._commandLine += "\tORDER BY GhostBookingID\n";
			this._commandLine += "\n";
			this._commandLine += "if (@Period  = 1)\t\n";
			this._commandLine += "BEGIN\n";
			this._commandLine += "\tSELECT   GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, GhostBooking.TS_Booking\n";
			// Period rows are linked through Booking_ID, which here holds a GhostBookingID. The
			// LEFT JOIN keeps periods whose employee has no EmployeeSimple row, with a NULL
			// Colour.
			this._commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
			this._commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			this._commandLine += "END\n";
			this._commandLine += "\n";
			this._commandLine += "if (@Appointments  = 1)\t\n";
			this._commandLine += "BEGIN\n";
			this._commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
			// Appointments are matched by patient, not by booking: every Booking with the ghost
			// booking's Actor_ID is returned. A patient with two matching ghost bookings therefore
			// gets each appointment twice, once under each GhostBookingID.
			this._commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
			this._commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			this._commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			this._commandLine += "\tAND [Start] >= @FromDateText\n";
			// Ordering by ghost booking and then by start groups each ghost booking's appointments
			// in date order.
			this._commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
			this._commandLine += "END\n";
			this._commandLine += "\n";
			this._commandLine += "if (@Treatment = 1)\t\n";
			this._commandLine += "BEGIN\n";
			// When a treatment's Name is an empty string, the first 20 characters of its Text
			// stand in, or 20 spaces if Text is NULL; a NULL Name matches no WHEN and stays NULL.
			// The INNER JOINs below drop any booking treatment whose treatment lacks a matching
			// TreatmentCode, an ItemCode with the same ID, or an ItemCodeGroup row. Price is
			// optional.
			this._commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
			this._commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			this._commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			this._commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			this._commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			this._commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			this._commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
			this._commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			this._commandLine += "END\n";
			this._commandLine += "\t\n";
			this._commandLine += "if (@DentalRecord = 1)\t\n";
			this._commandLine += "BEGIN\n";
			// Dental record rows come from Journal through lnkBookingTreatment.DentalRecord_ID.
			// The INNER JOIN leaves out treatment links that have no matching Journal row,
			// including those whose DentalRecord_ID is NULL.
			this._commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			this._commandLine += "\tFROM lnkBookingTreatment \n";
			this._commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
			this._commandLine += "\tINNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			this._commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			this._commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "END\n";
			this._commandLine += "\n";
			this._commandLine += "RETURN\n";

			sp.CommandLine=_commandLine;
			return sp;
		}
		#endregion


		
		#region "SelectGhostBookingByID"
		/// <summary>
		/// Returns the script for SelectGhostBookingByID, which always returns three result sets
		/// for one ghost booking: the booking with customer and employee details, its periods, and
		/// its treatments. The shapes follow SelectGhostBookingDynamic with differences the reader
		/// of the result must expect: the customer's PersonalNo instead of DisplayedPersonalNo, no
		/// GhostBookingID in the period rows, and an extra ItemCode.ItemCodeGroup_ID in the
		/// treatment rows. An unknown ID yields three empty result sets.
		/// </summary>
		[OpusDB("SelectGhostBookingByID", 2635, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1183)]
		public SP SelectGhostBookingByID1183()
		{ 
			SP sp = new SP("SelectGhostBookingByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1183);
			this._commandLine="";
			this._commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingByID\n";
			this._commandLine += "@GhostBookingID int\n";
			this._commandLine += "AS \n";
			this._commandLine += "/* \n";
			this._commandLine += "Returns: \n";
			this._commandLine += "Table \tGhostBooking\talways \n";
			this._commandLine += "*/ \n";
			this._commandLine += "SET NOCOUNT ON; \n";
			this._commandLine += "\n";
			this._commandLine += "\tSELECT GhostBooking.*, CASE WHEN Booking.OriginalBookingID IS NULL THEN Booking.BookingID ELSE Booking.OriginalBookingID END AS BookingOriginalID, Customer.CustomerNo, Customer.PersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, \n";
			this._commandLine += "\tRIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
			this._commandLine += "\tRIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
			this._commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			this._commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
			this._commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			this._commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
			this._commandLine += "\tWHERE GhostBooking.GhostBookingID = @GhostBookingID\n";
			this._commandLine += "\tORDER BY GhostBooking.GhostBookingID\n";
			this._commandLine += "\n";
			this._commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour\n";
			this._commandLine += "\tFROM Period LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
			// Periods and treatments are tied to the ghost booking through Booking_ID, so both
			// queries compare Booking_ID with @GhostBookingID directly rather than depending on
			// the first query.
			this._commandLine += "\tWHERE Booking_ID = @GhostBookingID\n";
			this._commandLine += "\n";
			this._commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode, ItemCode.ItemCodeGroup_ID  \n";
			this._commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			this._commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			this._commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			this._commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			this._commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			this._commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
			this._commandLine += "\tWHERE Booking_ID = @GhostBookingID\n";
			this._commandLine += "\n";
			this._commandLine += "RETURN\n";

			sp.CommandLine=_commandLine;
			return sp;
		}
		#endregion


		
		#region "SelectNoOfBookings"
		/// <summary>
		/// Returns the script for SelectNoOfBookings whose attribute and SP values end with 1183,
		/// as its method name does. The procedure returns a single row with three columns. These
		/// are the number of free blocks found for the employee in the window, whether that window
		/// is entirely free, and the number of bookings with Status 1 that already hold the
		/// resource in that window.
		/// </summary>
		[OpusDB("SelectNoOfBookings", 2300, OpusAppVer.Opus60, 1168, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1183)]
		public SP SelectNoOfBookings1183()
		{ 
			SP sp = new SP("SelectNoOfBookings", OpusAppVer.Opus60, 1168, "", OpusAppVer.Opus60, 1183);
			this._commandLine="";
			this._commandLine += "            CREATE PROCEDURE dbo.SelectNoOfBookings\n";
			this._commandLine += "@GetFromDate smalldatetime,\n";
			this._commandLine += "@GetToDate smalldatetime,\n";
			this._commandLine += "@EmployeeID int,\n";
			this._commandLine += "@ResourceID int,\n";
			this._commandLine += "@BookingID int\n";
			this._commandLine += "AS \n";
			this._commandLine += "\n";
			this._commandLine += "SET NOCOUNT ON; \n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE @EmployeeFreeBlocks int\n";
			this._commandLine += "DECLARE @EntireBlockFree bit\n";
			this._commandLine += "DECLARE @Resource int\n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE @End smalldatetime\n";
			this._commandLine += "DECLARE @Start smalldatetime\n";
			this._commandLine += "DECLARE @EID int\n";
			this._commandLine += "\n";
			this._commandLine += "CREATE TABLE #EmptyBlocks (EmployeeID int, StartDate smalldatetime, EndDate smalldatetime)\n";
			// INSERT ... EXEC requires SelectAppointmentEmptyBlockList to return a result set
			// matching these three columns in order; the checked booking is passed through as
			// @ExcludeBookingID.
			this._commandLine += "\tinsert #EmptyBlocks exec SelectAppointmentEmptyBlockList @SearchDuration = 1, @SearchForward = 1, @SearchFromDate = @GetFromDate, @SearchToDate = @GetToDate, @EmployeeID = @EmployeeID, @ExcludeBookingID = @BookingID, @CheckResource = 0\n";
			// The cursor is STATIC, so once it is populated at OPEN, @@CURSOR_ROWS holds the row
			// count of #EmptyBlocks, and that count becomes @EmployeeFreeBlocks.
			this._commandLine += "\tDECLARE curEmptyBlocks CURSOR STATIC FOR\n";
			this._commandLine += "\tSELECT EmployeeID, StartDate, EndDate FROM #EmptyBlocks\n";
			this._commandLine += "\tOPEN curEmptyBlocks\n";
			this._commandLine += "\t\n";
			this._commandLine += "\n";
			this._commandLine += "\tSET @EmployeeFreeBlocks = (SELECT @@CURSOR_ROWS)\n";
			this._commandLine += "\tSET @EntireBlockFree = 0\n";
			this._commandLine += "\n";
			// @EntireBlockFree starts at 1 only when there is at least one free block. The loop
			// clears it at the first block that does not start exactly at @GetFromDate and end
			// exactly at @GetToDate. For a 09:00–10:00 request, one block 09:00–10:00 gives 1, a
			// block 09:00–09:30 gives 0, and no blocks give 0.
			this._commandLine += "\tIF (@EmployeeFreeBlocks <> 0)\n";
			this._commandLine += "\t\tSET @EntireBlockFree = 1\n";
			this._commandLine += "\tFETCH NEXT FROM curEmptyBlocks INTO @EID, @Start, @End\n";
			this._commandLine += "\tWHILE @@FETCH_STATUS = 0\n";
			this._commandLine += "\tBEGIN\n";
			this._commandLine += "\t\tif(@EntireBlockFree = 1)\n";
			this._commandLine += "\t\tBEGIN\n";
			this._commandLine += "\t\t\tif(@Start <> @GetFromDate OR @End <> @GetToDate)\t\n";
			this._commandLine += "\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tSET @EntireBlockFree = 0\n";
			this._commandLine += "\t\t\tEND\n";
			this._commandLine += "\t\tEND\n";
			this._commandLine += "   \t\tFETCH NEXT FROM curEmptyBlocks INTO @EID, @Start, @End\n";
			this._commandLine += "\tEND\n";
			this._commandLine += "\n";
			// The cursor and #EmptyBlocks are released here, and only @EmployeeFreeBlocks and
			// @EntireBlockFree carry the result forward.
			this._commandLine += "\tCLOSE curEmptyBlocks\n";
			this._commandLine += "\tDEALLOCATE curEmptyBlocks\n";
			this._commandLine += "DROP TABLE #EmptyBlocks\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			// A booking counts against the resource when it has Status 1 and overlaps the window.
			// It either starts at or before @GetFromDate and ends after it, or starts within
			// [@GetFromDate, @GetToDate). For a 10:00–11:00 window, 09:30–10:15 and 10:30–12:00
			// count, while 11:00–12:00 and 09:00–10:00 do not. A positive @BookingID leaves that
			// booking out of the count; otherwise every matching booking counts.
			this._commandLine += "if(@BookingID > 0)\n";
			this._commandLine += "BEGIN\n";
			this._commandLine += "\tSET @Resource = \n";
			this._commandLine += "\t(SELECT Count(BookingID) AS Resource\n";
			this._commandLine += "\tFROM BookingObject\n";
			this._commandLine += "\tWHERE Resource_ID = @ResourceID\n";
			this._commandLine += "\tAND ((Start <= @GetFromDate AND [End] > @GetFromDate)\n";
			this._commandLine += "\tOR (Start >= @GetFromDate AND Start < @GetToDate))\n";
			this._commandLine += "\tAND BookingID <> @BookingID AND BookingObject.Status = 1)\t\n";
			this._commandLine += "END\n";
			this._commandLine += "\n";
			this._commandLine += "ELSE\n";
			this._commandLine += "\n";
			this._commandLine += "BEGIN\n";
			this._commandLine += "\tSET @Resource = \n";
			this._commandLine += "\t(SELECT Count(BookingID) AS Resource\n";
			this._commandLine += "\tFROM BookingObject\n";
			this._commandLine += "\tWHERE Resource_ID = @ResourceID\n";
			this._commandLine += "\tAND ((Start <= @GetFromDate AND [End] > @GetFromDate)\n";
			this._commandLine += "\tOR (Start >= @GetFromDate AND Start < @GetToDate)) AND BookingObject.Status = 1)\n";
			this._commandLine += "END\n";
			this._commandLine += "\n";
			// One row is returned even when nothing is found: no free blocks and no bookings give
			// EmployeeFreeBlocks 0, EntireBlockFree 0 and Resource 0.
			this._commandLine += "SELECT @EmployeeFreeBlocks AS EmployeeFreeBlocks, @EntireBlockFree AS EntireBlockFree, @Resource As Resource\n";
			this._commandLine += "\n";
			this._commandLine += "RETURN\n";

			sp.CommandLine=_commandLine;
			return sp;
		}
		#endregion


		
		#region "SelectNoOfBookings"
		[OpusDB("SelectNoOfBookings", 2300, OpusAppVer.Opus60, 1183, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2097)]
		public SP SelectNoOfBookings()
		{ 
			SP sp = new SP("SelectNoOfBookings", OpusAppVer.Opus60, 1183, "", OpusAppVer.Opus71, 2097);
			this._commandLine="";
			this._commandLine += "\t\t\t            CREATE PROCEDURE dbo.SelectNoOfBookings\n";
			this._commandLine += "@GetFromDate smalldatetime,\n";
			this._commandLine += "@GetToDate smalldatetime,\n";
			this._commandLine += "@EmployeeID int,\n";
			this._commandLine += "@ResourceID int,\n";
			this._commandLine += "@BookingID int\n";
			this._commandLine += "AS \n";
			this._commandLine += "\n";
			this._commandLine += "SET NOCOUNT ON; \n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE @EmployeeFreeBlocks int\n";
			this._commandLine += "DECLARE @EntireBlockFree bit\n";
			this._commandLine += "DECLARE @Resource int\n";
			this._commandLine += "\n";
			this._commandLine += "DECLARE @End smalldatetime\n";
			this._commandLine += "DECLARE @Start smalldatetime\n";
			this._commandLine += "DECLARE @EID int\n";
			this._commandLine += "\n";
			this._commandLine += "CREATE TABLE #EmptyBlocks (EmployeeID int, StartDate smalldatetime, EndDate smalldatetime)\n";
			// SelectAppointmentEmptyBlockList2 must likewise return three columns matching
			// #EmptyBlocks for this INSERT ... EXEC to succeed.
			this._commandLine += "\tinsert #EmptyBlocks exec SelectAppointmentEmptyBlockList2 @SearchFromDate = @GetFromDate, @SearchToDate = @GetToDate, @EmployeeID = @EmployeeID, @ExcludeBookingID = @BookingID\n";
			this._commandLine += "\tDECLARE curEmptyBlocks CURSOR STATIC FOR\n";
			this._commandLine += "\tSELECT EmployeeID, StartDate, EndDate FROM #EmptyBlocks\n";
			this._commandLine += "\tOPEN curEmptyBlocks\n";
			this._commandLine += "\t\n";
			this._commandLine += "\n";
			this._commandLine += "\tSET @EmployeeFreeBlocks = (SELECT @@CURSOR_ROWS)\n";
			this._commandLine += "\tSET @EntireBlockFree = 0\n";
			this._commandLine += "\n";
			this._commandLine += "\tIF (@EmployeeFreeBlocks <> 0)\n";
			this._commandLine += "\t\tSET @EntireBlockFree = 1\n";
			this._commandLine += "\tFETCH NEXT FROM curEmptyBlocks INTO @EID, @Start, @End\n";
			this._commandLine += "\tWHILE @@FETCH_STATUS = 0\n";
			this._commandLine += "\tBEGIN\n";
			this._commandLine += "\t\tif(@EntireBlockFree = 1)\n";
			this._commandLine += "\t\tBEGIN\n";
			// Here a block keeps @EntireBlockFree at 1 if it covers the whole window, measured in
			// minutes. DATEDIFF(n, @Start, @GetFromDate) < 0 means the block starts after the
			// window, and DATEDIFF(n, @End, @GetToDate) > 0 means it ends before it. For a
			// 09:00–10:00 request, a block 08:30–10:30 gives 30 and -30, so it passes. A block
			// 09:15–10:00 gives -15 and clears the flag.
			this._commandLine += "\t\tif ((DATEDIFF(n, @Start, @GetFromDate) < 0)  OR (DATEDIFF(n, @End, @GetToDate) > 0)  )\n";
			this._commandLine += "\t\t\tBEGIN\n";
			this._commandLine += "\t\t\t\tSET @EntireBlockFree = 0\n";
			this._commandLine += "\t\t\tEND\n";
			this._commandLine += "\t\tEND\n";
			this._commandLine += "   \t\tFETCH NEXT FROM curEmptyBlocks INTO @EID, @Start, @End\n";
			this._commandLine += "\tEND\n";
			this._commandLine += "\n";
			this._commandLine += "\tCLOSE curEmptyBlocks\n";
			this._commandLine += "\tDEALLOCATE curEmptyBlocks\n";
			this._commandLine += "DROP TABLE #EmptyBlocks\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			// Unlike the 1183 script, there is no @BookingID branch: the booking is always
			// excluded, so passing 0 excludes only a booking whose ID is 0. The overlap rule is
			// unchanged.
			this._commandLine += "\tSET @Resource = \n";
			this._commandLine += "\t(SELECT Count(BookingID) AS Resource\n";
			this._commandLine += "\tFROM BookingObject\n";
			this._commandLine += "\tWHERE Resource_ID = @ResourceID\n";
			this._commandLine += "\tAND ((Start <= @GetFromDate AND [End] > @GetFromDate)\n";
			this._commandLine += "\tOR (Start >= @GetFromDate AND Start < @GetToDate))\n";
			this._commandLine += "\tAND BookingID <> @BookingID AND BookingObject.Status = 1)\t\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "SELECT @EmployeeFreeBlocks AS EmployeeFreeBlocks, @EntireBlockFree AS EntireBlockFree, @Resource As Resource\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "\n";
			this._commandLine += "RETURN\n";

			sp.CommandLine=_commandLine;
			return sp;
		}
		#endregion


	}
}
