/*
 * Builds, as one C# string, the text of a SQL Server CREATE PROCEDURE script that lists ghost
 * bookings matching optional business, employee, patient, execute-order and active-patient
 * filters, and returns that text in an SP object. The procedure first copies the matching rows
 * into the temp table #GHOSTEN and returns them. Each later block is switched on by its own bit
 * parameter and returns one more result set, limited to the ghost booking IDs in #GHOSTEN. Two of
 * those blocks use a cursor with SET ROWCOUNT to cut rows down to one per key before returning
 * them. The method only assembles text in the _commandLine field; it does not run anything against
 * a database.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess {
  partial class OpusSP {
    /// <summary>
    /// The name, the OpusAppVer value and 0xB69 repeat the values passed to the SP constructor
    /// below.
    /// </summary>
    [OpusDB("SelectGhostBookingDynamic", 0xA46, OpusAppVer.Opus71, 0xB69, OPUS.Main.OpusBuild.General)]
    public SP SelectGhostBookingDynamic() {
      SP resultValue = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus71, 0xB69, "");
      // _commandLine is a field rather than a local, so it is cleared first; otherwise text left
      // from an earlier call would come before CREATE PROCEDURE.
      _commandLine = "";
      _commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
      _commandLine += "@Business_ID int,\n";
      _commandLine += "@Employee_ID int,\n";
      _commandLine += "@Patient_ID int,\n";
      // Parameters with a default may be left out by the caller. @OnlyActivePatients has no
      // default, so every call must supply it.
      _commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
      _commandLine += "@OnlyActivePatients bit,\n";
      _commandLine += "@Period bit = 0,\n";
      _commandLine += "@Appointments bit = 0,\n";
      _commandLine += "@Treatment bit = 0,\n";
      _commandLine += "@DentalRecord bit = 0,\n";
      _commandLine += "@BookingHistory bit = 0,\n";
      _commandLine += "@ExecuteOrder bit = 0\n";
      _commandLine += "AS \n";
      // This block is a SQL comment, so it becomes part of the stored procedure's text.
      _commandLine += "/* \n";
      _commandLine += "Returns: \n";
      _commandLine += "Table \tGhostBooking\talways \n";
      _commandLine += "*/ \n";
      // Stops the "rows affected" messages, so the caller receives only the result sets.
      _commandLine += "SET NOCOUNT ON; \n";
      _commandLine += "\n";
      _commandLine += "DECLARE @FromDateText DateTime\n";
      // These two variables receive each cursor row below. The second BookingHistory pass reuses
      // @ghostBookingId to hold a BookingHistoryID.
      _commandLine += "DECLARE @ghostBookingId int \n";
      _commandLine += "DECLARE @rowcount int \n";
      // Builds today's date at midnight as yyyymmdd text, e.g. "yyyy0503 00:00:00" for 3 May,
      // which converts to DateTime whatever the session date format. Appointments compare
      // against this, so any appointment
      // earlier today is still included.
      _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
      // SELECT INTO materialises the filtered ghost rows once, so every later block can filter
      // with IN (SELECT GhostBookingID FROM #GHOSTEN).
      _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n";
      _commandLine += "   (SELECT TOP 1 CodeX FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeX, '' AS PhoneContact, \n";
      _commandLine += "   Booking.AnnouncedDidNotTurnedUp, ISNULL(GhostBooking.Hidden, 0) AS HiddenRow, \n";
      _commandLine += "   (SELECT MAX(CodeY) FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeY, '' AS TemplateType, \n";
      // BookingDate is the patient's earliest Status 1 booking starting at or after the current
      // moment (GetDate), not at or after midnight like @FromDateText.
      _commandLine += "   (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
      _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, \n";
      // The employee number is left-padded to four digits before the name. For example, 42 gives
      // '000042', and RIGHT(..., 4) turns that into '0042 Name'. A five-digit number such as 12345
      // keeps only '2345'.
      _commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
      _commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
      _commandLine += "\tinto #GHOSTEN\n";
      // LEFT JOINs keep ghost rows that have no matching customer, employee, original booking or
      // category, with NULL in those columns.
      _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
      _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
      _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
      _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
      _commandLine += "\tLEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
      // Each filter is skipped when its parameter is 0. For example, @Employee_ID = 0 matches
      // every responsible employee.
      _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
      _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
      _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
      // With @OnlyActivePatients = 1, only rows whose Customer.Active is 1 remain, and ghost rows
      // with no joined customer (Active NULL) drop out.
      _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
      _commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
      _commandLine += "\n";
      // This first result set is always returned, ordered by GhostBookingID. Any later sets follow
      // in a fixed order (Period, Appointments, Treatment, DentalRecord, BookingHistory,
      // ExecuteOrder), and only for flags set to 1, so the reader must count sets from the flags.
      _commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID ORDER BY #Ghosten.GhostBookingID\n";
      _commandLine += "if (@Period  = 1)\t\n";
      _commandLine += "BEGIN\n";
      _commandLine += "\tSELECT \n";
      // Periods are linked by Period.Booking_ID equal to the ghost booking ID. The Employee join
      // only adds a colour and may be NULL.
      _commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
      _commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
      _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
      _commandLine += "END\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "if (@Appointments  = 1)\t\n";
      _commandLine += "BEGIN\n";
      // Gets every real booking of the ghost booking's patient (matched on Actor_ID) that starts
      // at or after midnight today.
      _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
      // This fragment has no newline. The tab at the start of the next fragment keeps INTO and
      // FROM separated.
      _commandLine += "   INTO #TEMP_APPOINTMENT ";
      _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
      _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
      _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
      _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
      _commandLine += "\tAND [Start] >= @FromDateText\n";
      _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
      // The cursor repeats the appointment query grouped per ghost booking. It yields only ghost
      // bookings with more than one row, with Num = count - 1.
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
      // SET ROWCOUNT caps the DELETE at @rowcount rows. For example, ghost 7 with 3 appointments
      // gets Num 2, so 2 rows are deleted and 1 is left.
      _commandLine += "\t\tSET ROWCOUNT @rowcount \n";
      _commandLine += "\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
      // Resetting to 0 removes the cap. Without it, later FETCH, DELETE and SELECT statements
      // would stay limited to the last count.
      _commandLine += "\t\tSET ROWCOUNT 0 \n";
      _commandLine += "\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
      _commandLine += "\t\tEND \n";
      // The cursor must be closed and deallocated here, because the BookingHistory block declares
      // another cursor named duplicate_cursor. Declaring it while this one still exists would
      // fail.
      _commandLine += "\t\tCLOSE duplicate_cursor \n";
      _commandLine += "\t\tDEALLOCATE duplicate_cursor \n";
      _commandLine += "\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
      _commandLine += "END\n";
      _commandLine += "\n";
      _commandLine += "if (@Treatment = 1)\t\n";
      _commandLine += "BEGIN\n";
      // When Treatment.Name is empty, the name becomes the first 20 characters of Text, or 20
      // spaces if Text is NULL.
      _commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
      // The INNER JOINs drop link rows whose treatment has no matching TreatmentCode, ItemCode
      // (joined on the same ID) or ItemCodeGroup.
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
      // Returns only treatment links that point to a Journal row through DentalRecord_ID, renaming
      // Journal columns to record, customer, licence and rate names.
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
      _commandLine += "if (@BookingHistory = 1)\t\n";
      _commandLine += "BEGIN\n";
      // Collects history rows whose OldBooking_ID is a ghost's original booking, limited to the
      // listed Type values. The INNER JOIN to BaseBookingObject adds that booking's TS_Booking.
      _commandLine += "\tSELECT  GhostBooking.GhostBookingID, BookingHistory.*, BaseBookingObject.TS_Booking\n";
      _commandLine += "\tINTO #TEMP_BOOKING \n";
      _commandLine += "\tFROM BookingHistory \n";
      _commandLine += "\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
      _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
      _commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
      _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
      _commandLine += "\tAND Type IN (3, 4, 5)\n";
      _commandLine += "\tORDER BY GhostBookingID\n";
      _commandLine += "\t\n";
      // First pass: like the appointment trim, it deletes count - 1 rows per ghost booking, so
      // each ghost booking keeps one history row.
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
      // This redeclaration is valid only because the cursor was deallocated just above.
      _commandLine += "declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
      _commandLine += "SELECT #TEMP_BOOKING.BookingHistoryID, \n";
      _commandLine += "COUNT(#TEMP_BOOKING.BookingHistoryID) -1 AS Num \n";
      _commandLine += "FROM #TEMP_BOOKING  \n";
      // The grouping is on the history ID itself, so Num counts how many copies of one history row
      // are left in #TEMP_BOOKING after the first pass.
      _commandLine += "GROUP BY #TEMP_BOOKING.BookingHistoryID \n";
      _commandLine += "HAVING ( COUNT(#TEMP_BOOKING.BookingHistoryID) > 1 ) \n";
      _commandLine += "open duplicate_cursor  \n";
      // The BookingHistoryID is fetched into @ghostBookingId, and the DELETE below compares it
      // with BookingHistoryID.
      _commandLine += "fetch next from duplicate_cursor INTO @ghostBookingId, @rowcount \n";
      _commandLine += "while @@FETCH_STATUS = 0 \n";
      _commandLine += "BEGIN  \n";
      _commandLine += "SET ROWCOUNT @rowcount \n";
      // For example, if history row 12 still appears twice, Num is 1 and one copy is removed.
      _commandLine += "DELETE FROM #TEMP_BOOKING WHERE #TEMP_BOOKING.BookingHistoryID = @ghostBookingId  \n";
      _commandLine += "SET ROWCOUNT 0 \n";
      _commandLine += "FETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
      _commandLine += "END \n";
      _commandLine += "CLOSE duplicate_cursor \n";
      _commandLine += "DEALLOCATE duplicate_cursor \n";
      // Returns the trimmed history rows. #TEMP_BOOKING is not explicitly dropped here.
      _commandLine += "SELECT * fROM #TEMP_BOOKING\t\t \n";
      _commandLine += "END\n";
      _commandLine += "if (@ExecuteOrder = 1)\n";
      _commandLine += "BEGIN\n";
      // IN returns each referenced execute order once, however many selected ghost bookings share
      // it.
      _commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
      _commandLine += "END\n";
      _commandLine += "RETURN\n";
      // The SP carries the script text only. Whatever runs it receives the procedure definition,
      // not query results.
      resultValue.CommandLine = _commandLine;
      return resultValue;
    }

  }
}
