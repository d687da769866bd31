/*
 * Builds, without running it, the text of a SQL Server script that creates the stored procedure
 * SelectGhostBookingDynamic, and returns it inside an SP object. The procedure first collects the
 * filtered ghost bookings into the temp table #GHOSTEN. Every later query is limited to the IDs in
 * that table. The first result set is always returned. Each bit flag then adds one more set, in
 * the fixed order Period, Appointments, Treatment, DentalRecord, BookingHistory, ExecuteOrder. A
 * flag left at 0 drops its set, so a caller that reads sets by position must account for which
 * flags were on.
 */
using System;
using OPUS.Main;
namespace OPUS.DataAccess {
	internal partial class OpusSP {

        [OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus70, 1851, OpusBuild.General, OpusAppVer.Opus71, 1822)]
		public SP SelectGhostBookingDynamic1822() { 
			// The SP carries the procedure name and the version values; its CommandLine stays
			// unset until the finished script is assigned at the end.
			SP result = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus70, 1851, "", OpusAppVer.Opus71, 1822); 
			// _commandLine is a class field rather than a local, so it is reset here to keep text
			// from any earlier builder out of this script.
			_commandLine = ""; 
			_commandLine += "		CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
			_commandLine += "@Business_ID int,\n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@Patient_ID int,\n";
			_commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
			// This is the only flag without a default, so every call must pass it; the result-set
			// flags below default to 0 and are off unless asked for.
			_commandLine += "@OnlyActivePatients bit,\n";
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
			// Suppressing row-count messages lets the caller's reader move straight from one
			// result set to the next.
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			_commandLine += "DECLARE @FromDateText DateTime\n";
			_commandLine += "DECLARE @ghostBookingId int \n";
			_commandLine += "DECLARE @rowcount int \n";
			// Builds today's date at midnight from its yyyymmdd text, so the appointment
			// list starts at the beginning of today rather than at the current time.
			_commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
			// BookingDate is a correlated subquery that picks the earliest Status 1 booking of the
			// same customer starting at or after the current moment. It is NULL when the customer
			// has none.
			_commandLine += "	SELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
			_commandLine += "	Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, \n";
			// Left-pads the employee number to four digits and keeps only the last four; for
			// example, number 7 gives "0007" followed by a space and the name.
			_commandLine += "	RIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
			_commandLine += "	RIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
			// #GHOSTEN is built once, and every optional section below filters on its
			// GhostBookingID values instead of repeating the parameter filters.
			_commandLine += "	into #GHOSTEN\n";
			_commandLine += "	FROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	LEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
			_commandLine += "	LEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "	LEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
			// Passing 0 turns a filter off. For example, @Employee_ID = 0 with @Business_ID = 5
			// returns every employee's ghost bookings in business 5.
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			// With @OnlyActivePatients = 1, only rows whose joined Customer is active pass; a
			// ghost booking with no matching customer has a NULL Active and is dropped too. With
			// 0, this test is skipped.
			_commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
			_commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
			_commandLine += "	ORDER BY GhostBookingID\n";
			_commandLine += "\n";
			// This is the always-returned first result set: each #GHOSTEN row plus the TS_Booking
			// of its original booking, renamed TS_BookingOrig.
			_commandLine += "	SELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID \n";
			_commandLine += "if (@Period  = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT \n";
			_commandLine += "  	GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
			// Periods are matched to ghost bookings through Period.Booking_ID, and Employee is
			// outer-joined so a period without an employee still appears with a NULL Colour.
			_commandLine += "	FROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "if (@Appointments  = 1)	\n";
			_commandLine += "BEGIN\n";
			// Appointments are all bookings of the ghost booking's patient (matched by Actor_ID)
			// from the start of today. The join yields one row per ghost booking and booking pair.
			_commandLine += "	SELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
			_commandLine += "   INTO #TEMP_APPOINTMENT ";
			_commandLine += "	FROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
			_commandLine += "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND [Start] >= @FromDateText\n";
			_commandLine += "	ORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
			// The cursor lists each ghost booking with more than one appointment row, with Num set
			// to the row count minus one.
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
			// SET ROWCOUNT caps the DELETE at Num rows, so exactly one row per ghost booking
			// survives. For example, 3 rows give Num 2, two are deleted and 1 remains.
			_commandLine += "		SET ROWCOUNT @rowcount \n";
			_commandLine += "		DELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
			// Resetting the row limit to 0 removes the cap; otherwise every later statement would
			// stop after @rowcount rows.
			_commandLine += "		SET ROWCOUNT 0 \n";
			_commandLine += "		FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine += "		END \n";
			// The cursor must be closed and deallocated here, because the BookingHistory section
			// declares a cursor with the same name and a second declaration of an existing name
			// fails.
			_commandLine += "		CLOSE duplicate_cursor \n";
			_commandLine += "		DEALLOCATE duplicate_cursor \n";
			_commandLine += "		SELECT * fROM #TEMP_APPOINTMENT \n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "if (@Treatment = 1)	\n";
			_commandLine += "BEGIN\n";
			// When Treatment.Name is blank, the first 20 characters of Text are used instead, with
			// ISNULL supplying spaces if Text is NULL.
			_commandLine += "	SELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
			// The inner joins through Treatment, TreatmentCode, ItemCode and ItemCodeGroup drop
			// any treatment link lacking a matching row in one of those tables. Price is
			// outer-joined, so a missing price only leaves PriceCode NULL.
			_commandLine += "	FROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine += "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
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
			// Returns treatment links tied to a Journal record through DentalRecord_ID, renaming
			// the Journal columns; links with no matching Journal row are excluded by the inner
			// join.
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
			// History rows are found through the ghost booking's OriginalBooking_ID and limited to
			// Type 3, 4 or 5. The inner join to BaseBookingObject also requires that the original
			// booking exists there.
			_commandLine += "	SELECT  GhostBooking.GhostBookingID, BookingHistory.*, BaseBookingObject.TS_Booking\n";
			_commandLine += "	INTO #TEMP_BOOKING \n";
			_commandLine += "	FROM BookingHistory \n";
			_commandLine += "	LEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND Type IN (3, 4, 5)\n";
			_commandLine += "	ORDER BY GhostBookingID\n";
			_commandLine += "	\n";
			// The first pass uses the same Num and ROWCOUNT technique as the appointments section
			// to cut #TEMP_BOOKING down to one row per ghost booking.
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
			// The second pass groups by BookingHistoryID and removes repeats of the same history
			// row. It reuses @ghostBookingId to hold a BookingHistoryID.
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
			_commandLine += "SELECT * fROM #TEMP_BOOKING		 \n";
			_commandLine += "END\n";
			_commandLine += "if (@ExecuteOrder = 1)\n";
			_commandLine += "BEGIN\n";
			// Returns every ExecuteOrder row referenced by any ghost booking in #GHOSTEN.
			_commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "RETURN\n";            
			// Only the script text is attached; running it to create the procedure is left to
			// whoever receives the SP.
			result.CommandLine = _commandLine; 
			return result; 
  		}
   }
}
