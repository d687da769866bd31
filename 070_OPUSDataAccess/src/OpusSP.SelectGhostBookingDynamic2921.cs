/*
 * Generates the T-SQL script that creates the stored procedure dbo.SelectGhostBookingDynamic and
 * returns it inside an SP object; the method only builds text and runs nothing. The procedure
 * first copies into the temp table #GHOSTEN the ghost bookings that pass the parameter filters,
 * together with customer, employee and waiting-list columns, and returns them as the first result
 * set. Each bit flag set to 1 then adds one more result set, always in this order: periods,
 * appointments, treatments, dental records, booking history, execute orders. Each of these is
 * limited to ghost bookings found in #GHOSTEN, so callers must match result sets to the flags they
 * passed rather than to fixed positions.
 */
using System;
namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		#region SelectGhostBookingDynamic
		/* ------------------------------------------------------
		'  Function:	 SelectGhostBookingDynamic
		' 
		'  Description: 
		' 				Selects all GhostBookings and the related Customer
		' 				and RespEmployee not bound to a template
		' 
		'  Returns:		Table \tGhostBooking\talways 
		' 
		'  Date:		2004-04-08 
		' ------------------------------------------------------ */
		[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus71, 2917, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2921)]
		public SP SelectGhostBookingDynamic2921()
		{
			// The constructor repeats the procedure name and the Opus71, 2917 and 2921 values of
			// the OpusDB attribute above, and the SP object carries them alongside the script text
			// assigned at the end.
			SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus71, 2917, "", OpusAppVer.Opus71, 2921);
			// _commandLine is a class field rather than a local, so it is cleared first; without
			// this the text of a previously built procedure would be prepended to this one.
			_commandLine = "";
			_commandLine +="CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
			// A value of 0 in @Business_ID, @Employee_ID or @Patient_ID turns that filter off in
			// the WHERE clause below.
			_commandLine +="@Business_ID int,\n";
			_commandLine +="@Employee_ID int,\n";
			_commandLine +="@Patient_ID int,\n";
			_commandLine +="@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
			_commandLine +="@OnlyActivePatients bit,\n";
			// Each flag defaults to 0, so a caller that omits a flag gets no extra result set for
			// it.
			_commandLine +="@Period bit = 0,\n";
			_commandLine +="@Appointments bit = 0,\n";
			_commandLine +="@Treatment bit = 0,\n";
			_commandLine +="@DentalRecord bit = 0,\n";
			_commandLine +="@BookingHistory bit = 0,\n";
			_commandLine +="@ExecuteOrder bit = 0,\n";
			// @RegDateFrom and @RegDateTo have no default and are always applied as an inclusive
			// range on GhostBooking.RegDate, so rows with a NULL RegDate never appear.
			_commandLine +="@RegDateFrom DateTime,\n";
			_commandLine +="@RegDateTo DateTime\n";
			_commandLine +="AS \n";
			_commandLine +="/* \n";
			_commandLine +="Returns: \n";
			_commandLine +="Table \tGhostBooking\talways \n";
			_commandLine +="*/ \n";
			// Stops row-count messages from the temp-table inserts and deletes, so the client
			// receives only the SELECT result sets.
			_commandLine +="SET NOCOUNT ON; \n";
			_commandLine +="\n";
			_commandLine +="DECLARE @FromDateText DateTime\n";
			// Both variables receive the rows fetched by the duplicate cursors below; in the
			// second booking-history pass @ghostBookingId holds a BookingHistoryID instead.
			_commandLine +="DECLARE @ghostBookingId int \n";
			_commandLine +="DECLARE @rowcount int \n";
			// This builds midnight of today from today's date as yyyymmdd text and converts it to DateTime.
			// Appointments that started earlier today are therefore still counted as upcoming.
			_commandLine +="SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
			// Rows go into #GHOSTEN instead of straight to the client because every optional block
			// below restricts its rows to the GhostBookingIDs in this table.
			_commandLine +="\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n";
			// Both absence columns search Journal for Kode 3100 rows that reference either the
			// ghost booking or its original booking; AbsentCodeX takes the CodeX of one matching
			// row, and AbsentCodeY takes the largest CodeY.
			_commandLine +="   (SELECT TOP 1 CodeX FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeX, '' AS PhoneContact, \n";
			_commandLine +="   Booking.AnnouncedDidNotTurnedUp, ISNULL(GhostBooking.Hidden, 0) AS HiddenRow, \n";
			_commandLine +="   (SELECT MAX(CodeY) FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeY, '' AS TemplateType, \n";
			// BookingDate is the patient's earliest Status 1 booking that starts at or after the
			// current moment, whereas the appointments block counts from midnight today.
			_commandLine +="   (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
			_commandLine +="\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, \n";
			// Employee numbers are left-padded to four characters: EmployeeNo 42 gives '0042 '
			// plus the name, and 12345 gives '2345 ', because RIGHT keeps only the last four. With
			// default settings a NULL employee makes the whole column NULL.
			_commandLine +="\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
			_commandLine +="\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
			_commandLine +="\tinto #GHOSTEN\n";
			// All joins are LEFT joins, so a ghost booking with no customer, employee, original
			// booking or category still appears, subject to the Active filter below.
			_commandLine +="\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine +="\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
			_commandLine +="\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine +="\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
			_commandLine +="\tLEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
			_commandLine +="\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			_commandLine +="\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			_commandLine +="\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			// With @OnlyActivePatients = 1 only customers with Active = 1 pass, and a ghost
			// booking with no matching customer drops out because NULL never equals 1; with 0 the
			// filter is off.
			_commandLine +="\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
			_commandLine +="   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
			_commandLine +="   AND (GhostBooking.RegDate >= @RegDateFrom AND GhostBooking.RegDate <= @RegDateTo)\n";
			_commandLine +="\n";
			// First result set: every #GHOSTEN row ordered by GhostBookingID, plus the TS_Booking
			// of the original booking as TS_BookingOrig, which is NULL when that booking has no
			// BaseBookingObject row.
			_commandLine +="\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID ORDER BY #Ghosten.GhostBookingID\n";
			_commandLine +="if (@Period  = 1)\t\n";
			_commandLine +="BEGIN\n";
			_commandLine +="\tSELECT \n";
			_commandLine +="  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
			// Periods are tied to the ghost booking through Period.Booking_ID; the LEFT JOIN keeps
			// periods whose employee has no Employee row, giving them a NULL Colour.
			_commandLine +="\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
			_commandLine +="\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine +="END\n";
			_commandLine +="\n";
			_commandLine +="\n";
			_commandLine +="if (@Appointments  = 1)\t\n";
			_commandLine +="BEGIN\n";
			// Appointments are matched by patient (Actor_ID) rather than by booking, so each ghost
			// booking first pulls in every booking of its patient from midnight today onward,
			// before the trimming below.
			_commandLine +="\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
			_commandLine +="   INTO #TEMP_APPOINTMENT ";
			_commandLine +="\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
			_commandLine +="\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine +="\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine +="\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine +="\tAND [Start] >= @FromDateText\n";
			_commandLine +="\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
			// This cursor repeats the insert's joins and filter, grouped per GhostBookingID, and
			// yields count minus one for each ghost booking with more than one row; for example,
			// three upcoming bookings give Num 2.
			_commandLine +="   declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
			_commandLine +="   SELECT GhostBooking.GhostBookingID, \n";
			_commandLine +="   COUNT(GhostBooking.GhostBookingID) -1 AS Num\n";
			_commandLine +="   FROM Booking INNER JOIN GhostBooking ON GhostBooking.Actor_ID = Booking.Actor_ID \t\n";
			_commandLine +="\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID \n";
			_commandLine +="\t\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID \n";
			_commandLine +="\t\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\t \n";
			_commandLine +="\t\tAND [Start] >= @FromDateText\t \n";
			_commandLine +="\t\tGROUP BY GhostBooking.GhostBookingID \n";
			_commandLine +="\t\tHAVING ( COUNT(GhostBooking.GhostBookingID) > 1 )  \n";
			_commandLine +="\topen duplicate_cursor  \n";
			_commandLine +="fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine +="\t\twhile @@FETCH_STATUS = 0 \n";
			_commandLine +="\t\tBEGIN  \n";
			// SET ROWCOUNT caps the DELETE at @rowcount rows, so in the example two rows are
			// deleted and exactly one appointment row per ghost booking remains; the DELETE has no
			// ORDER BY, so the server picks which rows go. SET ROWCOUNT 0 lifts the cap again
			// before the next fetch and for all later statements.
			_commandLine +="\t\tSET ROWCOUNT @rowcount \n";
			_commandLine +="\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
			_commandLine +="\t\tSET ROWCOUNT 0 \n";
			_commandLine +="\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine +="\t\tEND \n";
			// Closing and deallocating the cursor frees its name so that it can be declared again
			// in the booking-history block.
			_commandLine +="\t\tCLOSE duplicate_cursor \n";
			_commandLine +="\t\tDEALLOCATE duplicate_cursor \n";
			_commandLine +="\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
			_commandLine +="END\n";
			_commandLine +="\n";
			_commandLine +="if (@Treatment = 1)\t\n";
			_commandLine +="BEGIN\n";
			// When Treatment.Name is an empty string, the first 20 characters of Text are shown
			// instead, or 20 spaces when Text is NULL. The INNER JOINs drop treatments that lack a
			// TreatmentCode, an ItemCode whose ID equals that code's ID, or an ItemCodeGroup.
			_commandLine +="\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
			_commandLine +="\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine +="\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine +="\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			_commandLine +="\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			_commandLine +="\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			_commandLine +="\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
			_commandLine +="\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine +="\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine +="END\n";
			_commandLine +="\t\n";
			_commandLine +="if (@DentalRecord = 1)\t\n";
			_commandLine +="\n";
			_commandLine +="BEGIN\n";
			// Dental record rows come from Journal entries linked through
			// lnkBookingTreatment.DentalRecord_ID; treatment links without a matching Journal row
			// are left out.
			_commandLine +="\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			_commandLine +="\tFROM lnkBookingTreatment \n";
			_commandLine +="\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
			_commandLine +="\tINNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine +="\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine +="\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine +="\n";
			_commandLine +="END\n";
			_commandLine +="\n";
			_commandLine +="\t\n";
			_commandLine +="if (@BookingHistory = 1)\t\n";
			_commandLine +="BEGIN\n";
			// Only history rows of Type 3, 4 or 5 whose OldBooking_ID is the ghost booking's
			// original booking are kept; the IN filter and the INNER JOIN to BaseBookingObject
			// make the LEFT JOIN to GhostBooking act as an inner join.
			_commandLine +="\tSELECT  GhostBooking.GhostBookingID, BookingHistory.*, BaseBookingObject.TS_Booking\n";
			_commandLine +="\tINTO #TEMP_BOOKING \n";
			_commandLine +="\tFROM BookingHistory \n";
			_commandLine +="\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
			_commandLine +="\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine +="             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
			_commandLine +="\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine +="\tAND Type IN (3, 4, 5)\n";
			_commandLine +="\tORDER BY GhostBookingID\n";
			_commandLine +="\t\n";
			// The first pass trims the rows the same way as the appointments block and leaves one
			// history row per GhostBookingID.
			_commandLine +="   declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
			_commandLine +="   SELECT GhostBooking.GhostBookingID,  \n";
			_commandLine +="   COUNT(GhostBooking.GhostBookingID) -1 AS Num \n";
			_commandLine +="   FROM BookingHistory  \n";
			_commandLine +="LEFT JOIN GhostBooking ON GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID \n";
			_commandLine +="LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID \n";
			_commandLine +="INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID  \n";
			_commandLine +="WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN) \n";
			_commandLine +="AND Type IN (3, 4, 5)\t\t \n";
			_commandLine +="GROUP BY GhostBooking.GhostBookingID \n";
			_commandLine +="HAVING ( COUNT(GhostBooking.GhostBookingID) > 1 ) \n";
			_commandLine +="open duplicate_cursor  \n";
			_commandLine +="fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine +="while @@FETCH_STATUS = 0 \n";
			_commandLine +="BEGIN  \n";
			_commandLine +="SET ROWCOUNT @rowcount \n";
			_commandLine +="DELETE FROM #TEMP_BOOKING WHERE #TEMP_BOOKING.GhostBookingID = @ghostBookingId  \n";
			_commandLine +="SET ROWCOUNT 0 \n";
			_commandLine +="FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine +="END \n";
			_commandLine +="CLOSE duplicate_cursor \n";
			_commandLine +="DEALLOCATE duplicate_cursor \n";
			// The second pass groups the remaining rows by BookingHistoryID and deletes the extra
			// copies the same way, so each history row is returned once, for example when two
			// ghost bookings share one original booking and kept the same row.
			_commandLine +="declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
			_commandLine +="SELECT #TEMP_BOOKING.BookingHistoryID, \n";
			_commandLine +="COUNT(#TEMP_BOOKING.BookingHistoryID) -1 AS Num \n";
			_commandLine +="FROM #TEMP_BOOKING  \n";
			_commandLine +="GROUP BY #TEMP_BOOKING.BookingHistoryID \n";
			_commandLine +="HAVING ( COUNT(#TEMP_BOOKING.BookingHistoryID) > 1 ) \n";
			_commandLine +="open duplicate_cursor  \n";
			_commandLine +="fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine +="while @@FETCH_STATUS = 0 \n";
			_commandLine +="BEGIN  \n";
			_commandLine +="SET ROWCOUNT @rowcount \n";
			_commandLine +="DELETE FROM #TEMP_BOOKING WHERE #TEMP_BOOKING.BookingHistoryID = @ghostBookingId  \n";
			_commandLine +="SET ROWCOUNT 0 \n";
			_commandLine +="FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine +="END \n";
			_commandLine +="CLOSE duplicate_cursor \n";
			_commandLine +="DEALLOCATE duplicate_cursor \n";
			_commandLine +="SELECT * fROM #TEMP_BOOKING\t\t \n";
			_commandLine +="END\n";
			_commandLine +="if (@ExecuteOrder = 1)\n";
			_commandLine +="BEGIN\n";
			// Returns the execute orders referenced by any selected ghost booking; because of the
			// IN list, an order shared by several ghost bookings appears only once.
			_commandLine +="Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
			_commandLine +="END\n";
			_commandLine +="RETURN\n";

			// The finished script is stored on the SP object; running or deploying it is left to
			// whoever receives the returned SP.
			sp.CommandLine = _commandLine;
			return sp;
		}
		#endregion
	}
}
