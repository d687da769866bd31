/*
 * Builds the T-SQL text of the SelectGhostBookingDynamic stored procedure and returns it inside an
 * SP object that carries the procedure name and the same version range given in the OpusDB
 * attribute. The text is collected in the shared _commandLine field, so that field is cleared
 * first and is copied into the SP only after the last line has been appended. The procedure always
 * returns the filtered ghost bookings as its first result set. It then returns one more result set
 * for each bit flag that is set, in this fixed order: Period, Appointments, Treatment,
 * DentalRecord, BookingHistory, ExecuteOrder. Each later set is limited to the ghost bookings
 * gathered in the #GHOSTEN temp table.
 */
using System;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Common;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
		//################################################################################
	/// <Version 70.1766.32767, 70.1851.0>
	[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus70, 1766, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1851)]
	public SP SelectGhostBookingDynamic1851()
	{
		// The name and the version pair 1766 to 1851 repeat those in the OpusDB attribute above,
		// so keep the two in step when either changes.
		SP stpSP = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus70, 1766, "", OpusAppVer.Opus70, 1851);
		// _commandLine is a field, not a local, so it is emptied here; without this, text left
		// over from building another procedure would come before CREATE PROCEDURE.
		_commandLine = "";
		_commandLine += "\t\tCREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
		_commandLine += "@Business_ID int,\n";
		_commandLine += "@Employee_ID int,\n";
		_commandLine += "@Patient_ID int,\n";
		// The default equals the GUID that the ExecuteOrder filter below treats as match-all, so a
		// caller that omits this parameter gets no ExecuteOrder filtering.
		_commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
		// This parameter has no default, like @Business_ID, @Employee_ID and @Patient_ID above, so
		// every call must supply all four; a value of 0 switches off the Customer.Active test.
		_commandLine += "@OnlyActivePatients bit,\n";
		// Each of these six flags defaults to 0 and adds one result set when it is 1, so the
		// number and position of the result sets depend on which flags are set.
		_commandLine += "@Period bit = 0,\n";
		_commandLine += "@Appointments bit = 0,\n";
		_commandLine += "@Treatment bit = 0,\n";
		_commandLine += "@DentalRecord bit = 0,\n";
		_commandLine += "@BookingHistory bit = 0,\n";
		_commandLine += "@ExecuteOrder bit = 0\n";
		_commandLine += "AS \n";
		_commandLine += "/* \n";
		_commandLine += "Returns: \n";
		_commandLine += "Table \tGhostBooking\talways \n";
		_commandLine += "*/ \n";
		// NOCOUNT stops the SELECT INTO, DELETE and cursor steps from sending row-count messages
		// back alongside the result sets.
		_commandLine += "SET NOCOUNT ON; \n";
		_commandLine += "\n";
		_commandLine += "DECLARE @FromDateText DateTime\n";
		// Every cursor loop below reuses these two variables: the first holds the key being
		// thinned, and the second holds how many rows to delete for that key.
		_commandLine += "DECLARE @ghostBookingId int \n";
		_commandLine += "DECLARE @rowcount int \n";
		// Builds a 'yyyymmdd 00:00:00' string for today's midnight, which is then implicitly
		// converted to DateTime; this removes the time so that appointments from earlier today are
		// still included.
		_commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
		// BookingDate is the customer's earliest booking with Status 1 starting from now (GetDate,
		// including the time), unlike the Appointments section, which starts at today's midnight;
		// it is NULL when no such booking exists.
		_commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
		_commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
		// RIGHT('0000' + n, 4) left-pads the employee number to four digits, so 42 gives '0042'
		// followed by a space and the name; a number with more than four digits keeps only its
		// last four, so 12345 gives '2345'.
		_commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
		_commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
		// #GHOSTEN stores the filtered ghost bookings once, so each optional section below limits
		// itself with IN (SELECT GhostBookingID FROM #GHOSTEN) instead of repeating the filters.
		_commandLine += "\tinto #GHOSTEN\n";
		_commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
		_commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
		_commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
		_commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
		// Each filter is skipped when its parameter is 0. For example, @Employee_ID = 0 with
		// @Business_ID = 5 returns every ghost booking of business 5, whatever the employee.
		_commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
		_commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
		_commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
		// With @OnlyActivePatients = 1, this test also drops ghost bookings that have no matching
		// Customer row, because Customer.Active is NULL for them despite the LEFT JOIN.
		_commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
		_commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
		_commandLine += "\n";
		// This is the first result set and is always returned: the #GHOSTEN rows plus the original
		// booking's TS_Booking, ordered by GhostBookingID.
		_commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID  ORDER BY #Ghosten.GhostBookingID\n";
		_commandLine += "if (@Period  = 1)\t\n";
		_commandLine += "BEGIN\n";
		_commandLine += "\tSELECT \n";
		_commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
		// Period rows are tied to the ghost booking through Booking_ID = GhostBookingID; the LEFT
		// JOIN to Employee keeps periods whose employee has no row, with Colour left NULL.
		_commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
		_commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
		_commandLine += "END\n";
		_commandLine += "\n";
		_commandLine += "\n";
		_commandLine += "if (@Appointments  = 1)\t\n";
		_commandLine += "BEGIN\n";
		// Appointments are matched by patient (Actor_ID), not by booking ID, so every booking of
		// that patient starting today or later joins to each of that patient's ghost bookings.
		_commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
		_commandLine += "   INTO #TEMP_APPOINTMENT ";
		_commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
		_commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
		_commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
		_commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
		_commandLine += "\tAND [Start] >= @FromDateText\n";
		_commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
		// For each ghost booking with more than one appointment row, the cursor yields the row
		// count minus one; for example, 3 upcoming bookings give Num 2.
		_commandLine += "   declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
		_commandLine += "   SELECT GhostBooking.GhostBookingID, \n";
		_commandLine += "   COUNT(GhostBooking.GhostBookingID) -1 AS Num\n";
		_commandLine += "   FROM Booking INNER JOIN GhostBooking ON GhostBooking.Actor_ID = Booking.Actor_ID \t\n";
		_commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID \n";
		_commandLine += "\t\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID \n";
		_commandLine += "\t\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\t \n";
		_commandLine += "\t\tAND [Start] >= @FromDateText\t \n";
		_commandLine += "\t\tGROUP BY GhostBooking.GhostBookingID \n";
		_commandLine += "\t\tHAVING ( COUNT(GhostBooking.GhostBookingID) > 1 )  \n";
		_commandLine += "\topen duplicate_cursor  \n";
		_commandLine += "fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
		_commandLine += "\t\twhile @@FETCH_STATUS = 0 \n";
		_commandLine += "\t\tBEGIN  \n";
		// SET ROWCOUNT makes the DELETE stop after @rowcount rows, so with Num 2 two of the three
		// rows are removed and one row per ghost booking remains; setting it back to 0 straight
		// afterwards keeps the limit from applying to later statements.
		_commandLine += "\t\tSET ROWCOUNT @rowcount \n";
		_commandLine += "\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
		_commandLine += "\t\tSET ROWCOUNT 0 \n";
		_commandLine += "\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
		_commandLine += "\t\tEND \n";
		_commandLine += "\t\tCLOSE duplicate_cursor \n";
		// Deallocating frees the name duplicate_cursor, which the BookingHistory section declares
		// again; a second DECLARE of a cursor name that is still allocated would fail.
		_commandLine += "\t\tDEALLOCATE duplicate_cursor \n";
		_commandLine += "\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
		_commandLine += "END\n";
		_commandLine += "\n";
		_commandLine += "if (@Treatment = 1)\t\n";
		_commandLine += "BEGIN\n";
		// When Name is an empty string, the first 20 characters of Text are shown instead, or 20
		// spaces if Text is NULL; a NULL Name does not match the WHEN '' branch and stays NULL.
		_commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
		// The inner joins through Treatment, TreatmentCode, ItemCode and ItemCodeGroup drop any
		// link row that lacks a match in any of them; Price is optional.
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
		_commandLine += "if (@DentalRecord = 1)\t\n";
		_commandLine += "\n";
		_commandLine += "BEGIN\n";
		_commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
		_commandLine += "\tFROM lnkBookingTreatment \n";
		// Only link rows that point to a Journal entry through DentalRecord_ID are returned, and
		// the Journal columns are given new names, such as PID as CustomerID.
		_commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
		_commandLine += "\tINNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
		_commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
		_commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
		_commandLine += "\n";
		_commandLine += "END\n";
		_commandLine += "\n";
		_commandLine += "\t\n";
		_commandLine += "if (@BookingHistory = 1)\t\n";
		_commandLine += "BEGIN\n";
		_commandLine += "\tSELECT  GhostBooking.GhostBookingID, BookingHistory.*, BaseBookingObject.TS_Booking\n";
		_commandLine += "\tINTO #TEMP_BOOKING \n";
		_commandLine += "\tFROM BookingHistory \n";
		// History rows are found through the ghost booking's original booking (OldBooking_ID);
		// despite the LEFT JOIN, the WHERE on GhostBookingID and the INNER JOIN to
		// BaseBookingObject discard history rows that have no matching ghost booking.
		_commandLine += "\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
		_commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
		_commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
		_commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
		// Only history types 3, 4 and 5 are kept; the cursor query below repeats this filter so
		// that its counts match the rows in #TEMP_BOOKING.
		_commandLine += "\tAND Type IN (3, 4, 5)\n";
		_commandLine += "\tORDER BY GhostBookingID\n";
		_commandLine += "\t\n";
		// This is the same thinning as for appointments: after this loop, one history row remains
		// for each ghost booking.
		_commandLine += "   declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
		_commandLine += "   SELECT GhostBooking.GhostBookingID,  \n";
		_commandLine += "   COUNT(GhostBooking.GhostBookingID) -1 AS Num \n";
		_commandLine += "   FROM BookingHistory  \n";
		_commandLine += "LEFT JOIN GhostBooking ON GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID \n";
		_commandLine += "LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID \n";
		_commandLine += "INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID  \n";
		_commandLine += "WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN) \n";
		_commandLine += "AND Type IN (3, 4, 5)\t\t \n";
		_commandLine += "GROUP BY GhostBooking.GhostBookingID \n";
		_commandLine += "HAVING ( COUNT(GhostBooking.GhostBookingID) > 1 ) \n";
		_commandLine += "open duplicate_cursor  \n";
		_commandLine += "fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
		_commandLine += "while @@FETCH_STATUS = 0 \n";
		_commandLine += "BEGIN  \n";
		_commandLine += "SET ROWCOUNT @rowcount \n";
		_commandLine += "DELETE FROM #TEMP_BOOKING WHERE #TEMP_BOOKING.GhostBookingID = @ghostBookingId  \n";
		_commandLine += "SET ROWCOUNT 0 \n";
		_commandLine += "FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
		_commandLine += "END \n";
		_commandLine += "CLOSE duplicate_cursor \n";
		_commandLine += "DEALLOCATE duplicate_cursor \n";
		// The cursor name can be declared again only because it was deallocated just above.
		_commandLine += "declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
		_commandLine += "SELECT #TEMP_BOOKING.BookingHistoryID, \n";
		_commandLine += "COUNT(#TEMP_BOOKING.BookingHistoryID) -1 AS Num \n";
		_commandLine += "FROM #TEMP_BOOKING  \n";
		// The counts are taken from #TEMP_BOOKING itself, so each history ID that appears more
		// than once in #TEMP_BOOKING is thinned to one row.
		_commandLine += "GROUP BY #TEMP_BOOKING.BookingHistoryID \n";
		_commandLine += "HAVING ( COUNT(#TEMP_BOOKING.BookingHistoryID) > 1 ) \n";
		_commandLine += "open duplicate_cursor  \n";
		// @ghostBookingId is reused here to hold a BookingHistoryID rather than a ghost booking
		// ID.
		_commandLine += "fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
		_commandLine += "while @@FETCH_STATUS = 0 \n";
		_commandLine += "BEGIN  \n";
		_commandLine += "SET ROWCOUNT @rowcount \n";
		_commandLine += "DELETE FROM #TEMP_BOOKING WHERE #TEMP_BOOKING.BookingHistoryID = @ghostBookingId  \n";
		_commandLine += "SET ROWCOUNT 0 \n";
		_commandLine += "FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
		_commandLine += "END \n";
		_commandLine += "CLOSE duplicate_cursor \n";
		_commandLine += "DEALLOCATE duplicate_cursor \n";
		// The columns are GhostBookingID, every BookingHistory column and the base booking's
		// TS_Booking.
		_commandLine += "SELECT * fROM #TEMP_BOOKING\t\t \n";
		_commandLine += "END\n";
		_commandLine += "if (@ExecuteOrder = 1)\n";
		_commandLine += "BEGIN\n";
		// This returns each ExecuteOrder referenced by any ghost booking in #GHOSTEN; ghost
		// bookings with a NULL ExecuteOrder_GUID add nothing, and an order shared by several ghost
		// bookings appears once.
		_commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
		_commandLine += "END\n";
		_commandLine += "RETURN\n";

		stpSP.CommandLine = _commandLine;
		return stpSP;
	}
	//################################################################################
    }
}
