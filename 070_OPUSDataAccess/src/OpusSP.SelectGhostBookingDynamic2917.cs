/*
 * Builds the text of a T-SQL CREATE PROCEDURE script for SelectGhostBookingDynamic and returns it
 * in an SP object; nothing is run against a database here. The procedure first collects the
 * filtered ghost bookings into the temp table #GHOSTEN and always returns them as its first result
 * set. Each bit flag that is set then adds one more result set, limited to the ghost booking ids
 * in #GHOSTEN, in a fixed order: Period, Appointments, Treatment, DentalRecord, BookingHistory,
 * ExecuteOrder. The appointment and history sets are cut down with cursors and SET ROWCOUNT. The
 * script is built up in the instance field _commandLine, which is cleared first and then appended
 * to line by line.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS;
using OPUS.Main;
namespace OPUS.DataAccess

{
    internal partial class OpusSP
    {

        /// <summary>
        /// The attribute carries the procedure name and a series of version values; the SP
        /// constructor below gets the same name and some of the same values.
        /// </summary>
        [OPUS.DataAccess.OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus71, 2751, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2917)]
        public SP SelectGhostBookingDynamic2917()
        {
            SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus71, 2751, "", OpusAppVer.Opus71, 2917);
            // The field is reset before appending, so text left from an earlier use of this
            // instance cannot end up in front of CREATE PROCEDURE.
            this._commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            // With this default left in place, the ExecuteOrder filter in the WHERE clause is
            // turned off, in the same way that 0 turns off the id filters.
            _commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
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
            _commandLine += "Table \tGhostBooking\talways \n";
            _commandLine += "*/ \n";
            // SET NOCOUNT ON stops the row-count messages that each INSERT, DELETE and SELECT INTO
            // would otherwise send back to the client.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText DateTime\n";
            // @ghostBookingId and @rowcount receive the columns fetched by each duplicate cursor;
            // the second cursor in the history branch reuses @ghostBookingId to hold a
            // BookingHistoryID.
            _commandLine += "DECLARE @ghostBookingId int \n";
            _commandLine += "DECLARE @rowcount int \n";
            // This builds midnight of today as text, e.g. year Y, month 3, day 7 gives 'Y0307
            // 00:00:00', and the text is implicitly converted when assigned to the DateTime.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n";
            // Both absent columns read Journal rows with Kode 3100 that point either at the ghost
            // booking or at its original booking. PhoneContact and TemplateType are constant empty
            // strings, so the result always carries those column names.
            _commandLine += "   (SELECT TOP 1 CodeX FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeX, '' AS PhoneContact, \n";
            _commandLine += "   Booking.AnnouncedDidNotTurnedUp, ISNULL(GhostBooking.Hidden, 0) AS HiddenRow, \n";
            _commandLine += "   (SELECT MAX(CodeY) FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeY, '' AS TemplateType, \n";
            // BookingDate compares with GetDate(), the current time, whereas the appointment
            // branch uses midnight of today. A booking at 08:00 today, read at 10:00, is left out
            // here but still appears in the appointment set.
            _commandLine += "   (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
            _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, \n";
            // The employee number is left-padded to four characters. EmployeeNo 7 becomes '0007 '
            // plus the name, and 12345 becomes '2345', because RIGHT keeps only the last four
            // characters.
            _commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
            // Every later branch filters on GhostBookingID IN #GHOSTEN, so the filters below apply
            // to all result sets.
            _commandLine += "\tinto #GHOSTEN\n";
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "\tLEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
            // Each filter is skipped when its parameter is 0; for example, @Employee_ID = 0 with
            // @Business_ID = 5 returns every employee's ghost bookings for business 5.
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            // With @OnlyActivePatients = 1, only customers whose Active value is 1 are kept, and
            // ghost bookings that have no matching Customer row (NULL from the LEFT JOIN) drop
            // out. With 0, every row is kept.
            _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
            _commandLine += "\n";
            // This is the first result set, sent whatever the flags are. It adds the original
            // booking's TS_Booking as TS_BookingOrig and is sorted by GhostBookingID.
            _commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID ORDER BY #Ghosten.GhostBookingID\n";
            // The optional result sets come back only for flags set to 1, so a caller must know
            // which flags it passed to match each result set to its content.
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT \n";
            _commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "if (@Appointments  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            // This fragment has no newline, but its trailing space keeps INTO #TEMP_APPOINTMENT
            // separate from the FROM that follows.
            _commandLine += "   INTO #TEMP_APPOINTMENT ";
            // Bookings are matched to the ghost booking by patient (Actor_ID), not by booking id,
            // so every booking of that patient from midnight today onward is collected.
            _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\tAND [Start] >= @FromDateText\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            // The cursor repeats the joins and filters of the SELECT INTO, so its
            // per-ghost-booking counts match the rows in #TEMP_APPOINTMENT.
            _commandLine += "   declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
            _commandLine += "   SELECT GhostBooking.GhostBookingID, \n";
            // Num is the count minus one, which is the number of rows to delete so that one
            // remains. Three future bookings give Num 2, and two are deleted.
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
            // SET ROWCOUNT limits the DELETE that follows to @rowcount rows.
            _commandLine += "\t\tSET ROWCOUNT @rowcount \n";
            _commandLine += "\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
            // Resetting to 0 removes the limit; without it, later statements, including the final
            // SELECTs, would stop after @rowcount rows.
            _commandLine += "\t\tSET ROWCOUNT 0 \n";
            _commandLine += "\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
            _commandLine += "\t\tEND \n";
            _commandLine += "\t\tCLOSE duplicate_cursor \n";
            // The cursor must be deallocated here, because the BookingHistory branch declares
            // another cursor with the same name.
            _commandLine += "\t\tDEALLOCATE duplicate_cursor \n";
            _commandLine += "\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
            // An empty treatment name is replaced by the first 20 characters of Text, or by 20
            // spaces when Text is NULL. For example, the Text 'Scaling and polishing of teeth'
            // gives 'Scaling and polishin'.
            _commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            // These inner joins drop any link row whose treatment, treatment code, item code or
            // item code group is missing. The item code is matched on the same id as the treatment
            // code.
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
            // Only link rows whose DentalRecord_ID matches a Journal row are returned, with
            // Journal fields renamed to record, customer and license columns.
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
            // History rows are tied to a ghost booking through its original booking. The WHERE
            // filter on #GHOSTEN then removes history rows with no matching ghost booking.
            _commandLine += "\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            // Only history rows of Type 3, 4 or 5 are kept, both here and in the cursor below, so
            // that the counts agree.
            _commandLine += "\tAND Type IN (3, 4, 5)\n";
            _commandLine += "\tORDER BY GhostBookingID\n";
            _commandLine += "\t\n";
            // The first pass leaves one history row for each ghost booking, using the same
            // count-minus-one deletion as the appointment branch.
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
            // The second pass groups the remaining rows by BookingHistoryID and deletes extra
            // copies of the same history row, so each BookingHistoryID appears at most once.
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
            // This set is read from #TEMP_BOOKING after both passes.
            _commandLine += "SELECT * fROM #TEMP_BOOKING\t\t \n";
            _commandLine += "END\n";
            _commandLine += "if (@ExecuteOrder = 1)\n";
            _commandLine += "BEGIN\n";
            // This returns the ExecuteOrder rows referenced by any ghost booking in #GHOSTEN;
            // ghost bookings with a NULL ExecuteOrder_GUID match none.
            _commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "RETURN\n";
            // The finished script text is stored on the returned object; the method itself sends
            // nothing to the server.
            sp.CommandLine = this._commandLine;
            return sp;
        }
    }
}
