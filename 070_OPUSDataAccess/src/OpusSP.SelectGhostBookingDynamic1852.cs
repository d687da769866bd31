/*
 * Builds the T-SQL text of a stored procedure that returns ghost bookings, and hands that text
 * back inside an SP object without running it. The text is accumulated in the _commandLine field,
 * which is reset first and finally copied to thisSP.CommandLine. The procedure first stores the
 * filtered ghost bookings in the temp table #GHOSTEN and returns them as the first result set.
 * Each enabled bit flag then adds one more result set, limited to the IDs in #GHOSTEN, in this
 * order: periods, appointments, treatments, dental records, booking history, execute orders. A
 * reader must therefore consume the result sets in that order, and their number varies with the
 * flags.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        // Stored procedures

        #region SelectGhostBookingDynamic 1852
        [OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus71, 1822, OpusBuild.General, OpusAppVer.Opus71, 1852)]
        public SP SelectGhostBookingDynamic1852()
        {
            // The name and version arguments repeat those given in the OpusDB attribute on this
            // method.
            SP thisSP = new SP("SelectGhostBookingDynamic",
                OpusAppVer.Opus71, 1822, "",
                OpusAppVer.Opus71, 1852);

            // _commandLine is a field, and every line below appends to it, so without this reset
            // any text left from an earlier call would end up before CREATE PROCEDURE.
            _commandLine = "";
            _commandLine += "\t\tCREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
            // These three IDs have no defaults, so callers must always pass them; a value of 0
            // switches the matching filter off in the WHERE clause of the first query.
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            // When this parameter keeps its default value, the execute order filter in the WHERE
            // clause is skipped.
            _commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
            // With 1, only ghost bookings whose customer has Active = 1 remain, and rows with no
            // matching customer drop out because Customer.Active is NULL for them. With 0, the
            // filter is off and those rows stay.
            _commandLine += "@OnlyActivePatients bit,\n";
            // Each of these flags defaults to 0 and, when set to 1, adds exactly one extra result
            // set after the main one.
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
            // NOCOUNT suppresses the row count messages, so the client receives only the result
            // sets.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText DateTime\n";
            // @ghostBookingId and @rowcount are shared by all three cursor loops below. In the
            // last loop @ghostBookingId actually holds a BookingHistoryID.
            _commandLine += "DECLARE @ghostBookingId int \n";
            _commandLine += "DECLARE @rowcount int \n";
            // This builds today's date at midnight from its yyyymmdd text, which
            // converts implicitly to DateTime. Appointments from earlier today are therefore still
            // included. The BookingDate column above compares against GetDate() instead, so it
            // counts only from the current moment.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            // BookingOriginalID comes from the booking that the ghost was made from and is used
            // later to fetch its TS_Booking. BookingDate is the earliest status 1 booking of the
            // same customer starting from now, or NULL if there is none.
            _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
            _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
            // The employee number is left padded to four digits, so 7 becomes '0007 ' followed by
            // the name. When the left join finds no employee, the concatenation yields NULL.
            _commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
            // Materialising the filtered rows lets every optional block reuse the same
            // GhostBookingID set without repeating the joins and filters.
            _commandLine += "\tinto #GHOSTEN\n";
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "\tLEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
            // Each "OR @x = 0" term disables that filter when the caller passes 0, so passing 0
            // for all three IDs selects ghost bookings for every business, employee and patient.
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
            _commandLine += "\tORDER BY GhostBookingID\n";
            _commandLine += "\n";
            // First result set: every #GHOSTEN column plus the original booking's TS_Booking as
            // TS_BookingOrig, which is NULL when the ghost has no original booking.
            _commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID \n";
            // Period rows are matched by Booking_ID against GhostBookingID, with the employee's
            // colour added from Employee.
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT \n";
            _commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The join on Actor_ID pairs each ghost booking with every booking of the same patient
            // from midnight today on, so a single ghost can produce several rows in
            // #TEMP_APPOINTMENT.
            _commandLine += "if (@Appointments  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            _commandLine += "   INTO #TEMP_APPOINTMENT ";
            _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\tAND [Start] >= @FromDateText\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            // The cursor lists each ghost booking that has more than one appointment row, together
            // with that count minus one. For example, ghost 10 with 3 rows gives Num = 2.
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
            // SET ROWCOUNT caps the DELETE at @rowcount rows, so ghost 10 loses 2 of its 3 rows
            // and keeps exactly one.
            _commandLine += "\t\tSET ROWCOUNT @rowcount \n";
            _commandLine += "\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
            // Resetting to 0 removes the cap; without it every later statement, including the
            // SELECTs that return results, would stop after @rowcount rows.
            _commandLine += "\t\tSET ROWCOUNT 0 \n";
            _commandLine += "\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
            _commandLine += "\t\tEND \n";
            // Deallocating frees the name duplicate_cursor, which the BookingHistory block
            // declares again; declaring a name that is still allocated raises an error.
            _commandLine += "\t\tCLOSE duplicate_cursor \n";
            _commandLine += "\t\tDEALLOCATE duplicate_cursor \n";
            // Second optional result set: at most one upcoming appointment row per ghost booking.
            _commandLine += "\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Link rows are matched by Booking_ID against GhostBookingID. The inner joins drop any
            // treatment without a treatment code, item code and item code group.
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
            // An empty Name is replaced by the first 20 characters of Text, or by 20 spaces when
            // Text is NULL. A NULL Name does not match '' and stays NULL.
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
            // Only link rows whose DentalRecord_ID matches a Journal.ID are returned, with the
            // Journal columns renamed.
            _commandLine += "if (@DentalRecord = 1)\t\n";
            _commandLine += "\n";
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
            // History rows of types 3, 4 and 5 are taken for each ghost's original booking. The
            // inner join to BaseBookingObject drops ghosts whose original booking has no base row.
            _commandLine += "if (@BookingHistory = 1)\t\n";
            _commandLine += "BEGIN\n";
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
            // First pass: the same trimming as for appointments, leaving one history row per ghost
            // booking.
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
            // Second pass: it groups by BookingHistoryID, so a history row kept by two ghosts that
            // share the same original booking is cut back to a single copy.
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
            _commandLine += "SELECT * fROM #TEMP_BOOKING\t\t \n";
            _commandLine += "END\n";
            // Execute orders referenced by any ghost in #GHOSTEN are returned; ghosts with a NULL
            // ExecuteOrder_GUID match nothing here.
            _commandLine += "if (@ExecuteOrder = 1)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "RETURN\n";

            // The finished script is stored on the SP object and returned; nothing here runs it
            // against a database.
            thisSP.CommandLine = _commandLine;
            return thisSP;
        }
        #endregion 


    }
}
