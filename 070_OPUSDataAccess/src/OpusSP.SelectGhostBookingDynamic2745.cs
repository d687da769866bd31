/*
 * Builds the T-SQL text of a stored procedure that returns ghost bookings matching optional
 * filters. Bit flags then add up to six more result sets. Each line is appended to the
 * _commandLine field, and the finished string is attached to a new SP object that is returned. The
 * first query fills the temp table #GHOSTEN, and every optional section reads ghost booking IDs
 * from it, so that query must stay ahead of them.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus71, 1852, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2745)]
		public SP SelectGhostBookingDynamic2745()
		{
			var e = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus71, 1852, "", OpusAppVer.Opus71, 2745);

			// _commandLine is a field rather than a local, so it is cleared first; without this,
			// text left from an earlier build would come before the CREATE PROCEDURE header.
			_commandLine = "";
			_commandLine += "		CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
			_commandLine += "@Business_ID int,\n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@Patient_ID int,\n";
			// The all-zero GUID default means no execute-order filter, which the WHERE clause
			// tests for. @OnlyActivePatients has no default, so every caller must pass it.
			_commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
			_commandLine += "@OnlyActivePatients bit,\n";
			// Every section flag defaults to 0, so by default only the GhostBooking set comes
			// back. Result sets appear in a fixed order (ghost bookings, periods, appointments,
			// treatments, dental records, booking history, execute orders), and disabled ones are
			// simply absent, so a reader that goes by position must know which flags were set.
			_commandLine += "@Period bit = 0,\n";
			_commandLine += "@Appointments bit = 0,\n";
			_commandLine += "@Treatment bit = 0,\n";
			_commandLine += "@DentalRecord bit = 0,\n";
			_commandLine += "@BookingHistory bit = 0,\n";
			_commandLine += "@ExecuteOrder bit = 0\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	GhostBooking	always \n";
			_commandLine += "*/ \n";
			// Keeps row-count messages from the temp-table inserts and deletes out of the output,
			// so the client sees only result sets.
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			_commandLine += "DECLARE @FromDateText DateTime\n";
			// @ghostBookingId and @rowcount are reused by all three cursor loops; in the last loop
			// @ghostBookingId holds a BookingHistoryID instead.
			_commandLine += "DECLARE @ghostBookingId int \n";
			_commandLine += "DECLARE @rowcount int \n";
			// This builds midnight of today from its yyyymmdd text. Appointments below
			// are then counted from the start of today, while BookingDate uses the current time.
			_commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
			// BookingDate is the customer's earliest booking with Status = 1 starting at or after
			// the current time, or null if there is none.
			_commandLine += "	SELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
			_commandLine += "	Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, \n";
			// RIGHT('0000' + number, 4) zero-pads employee numbers to four digits, so 7 becomes
			// 0007; a five-digit number such as 12345 keeps only its last four, 2345.
			_commandLine += "	RIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
			_commandLine += "	RIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
			// SELECT INTO creates #GHOSTEN for this run, and the later sections filter with IN
			// (Select GhostBookingID from #GHOSTEN).
			_commandLine += "	into #GHOSTEN\n";
			_commandLine += "	FROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	LEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
			_commandLine += "	LEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "	LEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
			_commandLine += "	LEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
			// Each filter has the form "column = @p OR @p = 0", so 0 switches it off. For example,
			// @Employee_ID = 0 with @Business_ID = 3 returns every ghost booking of business 3.
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			// With @OnlyActivePatients = 1 only active customers pass. Because Customer is
			// left-joined, a ghost booking with no customer row has a null Active and is also
			// dropped.
			_commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
			_commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
			_commandLine += "\n";
			// First result set, always returned. It adds the original booking's TS_Booking as
			// TS_BookingOrig and is ordered by GhostBookingID.
			_commandLine += "	SELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID ORDER BY #Ghosten.GhostBookingID\n";
			_commandLine += "if (@Period  = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT \n";
			_commandLine += "  	GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
			// Periods are matched on Period.Booking_ID = GhostBookingID, so these are the ghost
			// booking's own periods. Employee is left-joined, so a period with no employee keeps a
			// null Colour.
			_commandLine += "	FROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "if (@Appointments  = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            // This string has no trailing newline. The next line begins with a tab, which keeps
            // INTO #TEMP_APPOINTMENT and FROM apart.
            _commandLine += "   INTO #TEMP_APPOINTMENT ";
			// Every booking of the same customer from midnight today is joined in, so one ghost
			// booking can produce several rows.
			_commandLine += "	FROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
			_commandLine += "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND [Start] >= @FromDateText\n";
			_commandLine += "	ORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            // Finds ghost bookings with more than one appointment row, with Num set to count minus
            // one. Each loop pass caps the DELETE at Num rows with SET ROWCOUNT, leaving one row
            // per ghost booking. For example, 3 rows give Num 2, which deletes 2 and keeps 1. The
            // DELETE has no ordering, so which row is kept is up to the server.
            _commandLine += "   declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
			_commandLine += "   SELECT GhostBooking.GhostBookingID, \n";
			_commandLine += "   COUNT(GhostBooking.GhostBookingID) -1 AS Num\n";
			_commandLine += "   FROM Booking INNER JOIN GhostBooking ON GhostBooking.Actor_ID = Booking.Actor_ID 	\n";
	        _commandLine += "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID \n";
		    _commandLine += "		LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID \n";
		    _commandLine += "		WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)	 \n";
		    _commandLine += "		AND [Start] >= @FromDateText	 \n";
			_commandLine += "		GROUP BY GhostBooking.GhostBookingID \n";
		    _commandLine += "		HAVING ( COUNT(GhostBooking.GhostBookingID) > 1 )  \n";
		    _commandLine += "	open duplicate_cursor  \n";
		    _commandLine += "fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine += "		while @@FETCH_STATUS = 0 \n";
			_commandLine += "		BEGIN  \n";
			_commandLine += "		SET ROWCOUNT @rowcount \n";
		    _commandLine += "		DELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
		    // Restores the unlimited row count; without it, every later statement would stay
		    // capped at the last Num.
		    _commandLine += "		SET ROWCOUNT 0 \n";
		    _commandLine += "		FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
		    _commandLine += "		END \n";
		    // Closing and deallocating frees the name duplicate_cursor, which the BookingHistory
		    // section declares again.
		    _commandLine += "		CLOSE duplicate_cursor \n";
		    _commandLine += "		DEALLOCATE duplicate_cursor \n";
		    // The appointment result set holds at most one row per ghost booking.
		    _commandLine += "		SELECT * fROM #TEMP_APPOINTMENT \n";
			_commandLine += "END\n";
			_commandLine += "\n";
            _commandLine += "if (@Treatment = 1)	\n";
			_commandLine += "BEGIN\n";
			// When Treatment.Name is an empty string, the first 20 characters of Text are used
			// instead, and a null Text gives 20 spaces. A null Name does not match '' and stays
			// null.
			_commandLine += "	SELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
			_commandLine += "	FROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine += "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			// ItemCode is joined on the TreatmentCode ID itself. These inner joins drop any
			// treatment that lacks a matching code, item code or item code group.
			_commandLine += "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			_commandLine += "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			_commandLine += "	LEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "	\n";
			_commandLine += "if (@DentalRecord = 1)	\n";
			_commandLine += "\n";
			_commandLine += "BEGIN\n";
			// Journal columns are returned under new names such as RecordID and CustomerID. The
			// inner join keeps only treatment links that point to a Journal entry.
			_commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			_commandLine += "	FROM lnkBookingTreatment \n";
			_commandLine += "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
			_commandLine += "	INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "	\n";
			_commandLine += "if (@BookingHistory = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT  GhostBooking.GhostBookingID, BookingHistory.*, BaseBookingObject.TS_Booking\n";
            _commandLine += "	INTO #TEMP_BOOKING \n";
			_commandLine += "	FROM BookingHistory \n";
			// History rows are reached through the ghost booking's original booking, not the ghost
			// booking's own ID.
			_commandLine += "	LEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			// This inner join, together with the WHERE on GhostBookingID, drops history rows that
			// have no matching ghost booking, despite the left joins above.
			_commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND Type IN (3, 4, 5)\n";
			_commandLine += "	ORDER BY GhostBookingID\n";
			_commandLine += "	\n";
            // First trimming pass, the same as for appointments: it leaves one history row per
            // ghost booking.
            _commandLine += "   declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
            _commandLine += "   SELECT GhostBooking.GhostBookingID,  \n";
            _commandLine += "   COUNT(GhostBooking.GhostBookingID) -1 AS Num \n";
            _commandLine += "   FROM BookingHistory  \n";
	        _commandLine += "LEFT JOIN GhostBooking ON GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID \n";
	        _commandLine += "LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID \n";
	        _commandLine += "INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID  \n";
	        _commandLine += "WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN) \n";
	        _commandLine += "AND Type IN (3, 4, 5)		 \n";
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
            // Second pass, grouped by BookingHistoryID. After the first pass, a duplicate here
            // means one history row survived under several ghost bookings. The pass deletes all
            // but one copy, so such a row is kept for only one of those ghost bookings.
            _commandLine += "declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
            _commandLine += "SELECT #TEMP_BOOKING.BookingHistoryID, \n";
            _commandLine += "COUNT(#TEMP_BOOKING.BookingHistoryID) -1 AS Num \n";
            _commandLine += "FROM #TEMP_BOOKING  \n";
	        _commandLine += "GROUP BY #TEMP_BOOKING.BookingHistoryID \n";
	        _commandLine += "HAVING ( COUNT(#TEMP_BOOKING.BookingHistoryID) > 1 ) \n";
	        _commandLine += "open duplicate_cursor  \n";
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
            // Booking history result set, trimmed by both passes.
            _commandLine += "SELECT * fROM #TEMP_BOOKING		 \n";
			_commandLine += "END\n";
			_commandLine += "if (@ExecuteOrder = 1)\n";
			_commandLine += "BEGIN\n";
			// Execute orders referenced by any selected ghost booking. A null ExecuteOrder_GUID
			// matches no order.
			_commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "RETURN\n";
			
			// The completed procedure text is attached to the SP object only here, after all
			// sections have been appended.
			e.CommandLine = _commandLine;
			return e;
		}
	}
}
