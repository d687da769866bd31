/*
 * Builds the T-SQL text of the stored procedure SelectGhostBookingDynamic and returns it in an SP
 * object, which carries the procedure name and the same version values given in the attribute. The
 * procedure first collects the ghost bookings that pass the business, employee, patient and
 * active-patient filters into the temp table #GHOSTEN, and always returns them as its first result
 * set. Each bit flag set to 1 adds one more result set, in a fixed order: periods, appointments,
 * treatments, dental records, booking history. Every one of these is limited to the ghost bookings
 * in #GHOSTEN. A reader must therefore take the result sets in that order and expect only the ones
 * it asked for.
 */
namespace OPUS.DataAccess
{
    using System;
    using OPUS.Main;

    internal partial class OpusSP
    {
		#region procedures
		#region SP9999
		[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus62, 1708, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1766)]
		public SP SelectGhostBookingDynamic1766()
		{
			SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus62, 1708, "", OpusAppVer.Opus70, 1766);
			// The text is built in the shared _commandLine field with +=, so the field is cleared
			// first; otherwise text left over from an earlier builder call would come before
			// CREATE PROCEDURE.
			_commandLine = "";

			_commandLine += "		CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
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
			_commandLine += "Table 	GhostBooking	always \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			_commandLine += "DECLARE @FromDateText DateTime\n";
			_commandLine += "DECLARE @ghostBookingId int \n";
			// The cursors fetch into @ghostBookingId and @rowcount, and @rowcount receives the
			// group size minus one, which is the number of rows to delete for that group.
			_commandLine += "DECLARE @rowcount int \n";
			// This builds today's date at midnight as a DateTime, with no text conversion, so the
			// session date format has no effect. The appointments block then includes
			// bookings from earlier today, while BookingDate below compares against the current
			// time.
			_commandLine += "SET @FromDateText = DATEADD(dd, DATEDIFF(dd, 0, GetDate()), 0)\n";
			// BookingDate is the start of the earliest Status 1 booking for the same customer at
			// or after the current moment, or NULL when there is none.
			_commandLine += "	SELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
			_commandLine += "	Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
			// Employee numbers are padded to three digits before the name: EmployeeNo 7 gives
			// '0007', cut to '007', then '007 ' and the name. RegEmployee is the customer's
			// responsible employee, and EmployeeSimple is the ghost booking's.
			_commandLine += "	RIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
			_commandLine += "	RIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
			// #GHOSTEN holds the filtered ghost bookings for the rest of the procedure, so the
			// filters below are applied only here and each optional block just tests
			// GhostBookingID against this table.
			_commandLine += "	into #GHOSTEN\n";
			_commandLine += "	FROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	LEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
			_commandLine += "	LEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "	LEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
			// For each ID parameter, 0 switches that filter off. @OnlyActivePatients works the
			// same way. When it is 1, ghost bookings with no matching Customer row are dropped
			// too, because Customer.Active is then NULL.
			_commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			_commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			_commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
			_commandLine += "	ORDER BY GhostBookingID\n";
			_commandLine += "\n";
			// This is the first result set, returned whatever the flags are. The left join adds
			// the original booking's TS_Booking as TS_BookingOrig, which is NULL when no
			// BaseBookingObject row matches.
			_commandLine += "	SELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID \n";
			_commandLine += "if (@Period  = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT \n";
			_commandLine += "  	GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
			// Periods are linked by Period.Booking_ID = GhostBookingID. The left join keeps
			// periods whose employee has no Employee row, with Colour NULL.
			_commandLine += "	FROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "if (@Appointments  = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
			_commandLine += "   INTO #TEMP_APPOINTMENT ";
			// Appointments are matched by patient, not by booking, so every booking of the ghost
			// booking's patient that starts from midnight today is collected, and a ghost booking
			// can get several rows.
			_commandLine += "	FROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
			_commandLine += "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND [Start] >= @FromDateText\n";
			_commandLine += "	ORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
			// The cursor repeats the joins and filters of the SELECT INTO so that its counts match
			// the rows in #TEMP_APPOINTMENT. It lists only ghost bookings with more than one row.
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
			// SET ROWCOUNT caps the DELETE at @rowcount rows. A ghost booking with 3 appointment
			// rows has 2 deleted and keeps one, so the table ends with at most one row per ghost
			// booking. The reset to 0 removes the cap, which would otherwise limit later
			// statements too.
			_commandLine += "		SET ROWCOUNT @rowcount \n";
			_commandLine += "		DELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
			_commandLine += "		SET ROWCOUNT 0 \n";
			_commandLine += "		FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine += "		END \n";
			// The cursor is closed and deallocated here because the booking history block declares
			// a cursor with the same name, and that declaration would fail while this one still
			// exists.
			_commandLine += "		CLOSE duplicate_cursor \n";
			_commandLine += "		DEALLOCATE duplicate_cursor \n";
			_commandLine += "		SELECT * fROM #TEMP_APPOINTMENT \n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "if (@Treatment = 1)	\n";
			_commandLine += "BEGIN\n";
			// When Treatment.Name is empty, the first 20 characters of Text are used instead, or
			// 20 spaces when Text is NULL.
			_commandLine += "	SELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
			// The inner joins through Treatment, TreatmentCode, ItemCode and ItemCodeGroup drop
			// any link row that lacks one of them. Price is optional, and a missing match gives a
			// NULL PriceCode.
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
			_commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			_commandLine += "	FROM lnkBookingTreatment \n";
			// Only treatment links whose DentalRecord_ID matches a Journal row are returned, with
			// the Journal columns given new names for the caller.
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
			// History rows are found through the ghost booking's original booking and limited to
			// Type 3, 4 or 5. TS_Booking comes from that original booking's BaseBookingObject.
			_commandLine += "	LEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND Type IN (3, 4, 5)\n";
			_commandLine += "	ORDER BY GhostBookingID\n";
			_commandLine += "	\n";
			// This first pass cuts each ghost booking's history rows down to one, in the same way
			// as the appointments block. It can reuse the cursor name because the earlier cursor
			// was deallocated.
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
			_commandLine += "declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
			// This cursor reads a BookingHistoryID into @ghostBookingId. After the first pass, a
			// history ID can still appear once under each ghost booking that shares the same
			// original booking.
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
			// The delete matches on BookingHistoryID, so each repeated history row is cut down to
			// one copy. Rows removed in the first pass are not in the table any more, and this
			// cursor's counts come from that table.
			_commandLine += "DELETE FROM #TEMP_BOOKING WHERE #TEMP_BOOKING.BookingHistoryID = @ghostBookingId  \n";
			_commandLine += "SET ROWCOUNT 0 \n";
			_commandLine += "FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
			_commandLine += "END \n";
			_commandLine += "CLOSE duplicate_cursor \n";
			_commandLine += "DEALLOCATE duplicate_cursor \n";
			// The trimmed history is the last result set, and RETURN then ends the procedure with
			// no further output.
			_commandLine += "SELECT * fROM #TEMP_BOOKING		 \n";
			_commandLine += "END\n";
			_commandLine += "RETURN\n";
			
			// The method only stores the text; nothing in it runs the CREATE PROCEDURE against a
			// database.
			sp.CommandLine = _commandLine;
			return sp;
		}
		#endregion SP9999
		#endregion procedures
	}
}
