/*
 * Builds the T-SQL text of a CREATE PROCEDURE script for dbo.SelectGhostBookingDynamic and returns
 * it inside an SP object, without running it. The script is built by appending to the class-level
 * _commandLine field, which is reset first and finally copied into sp.CommandLine, so nothing else
 * may write to that field while the method runs. The procedure fills a temp table #GHOSTEN with
 * filtered ghost bookings, always returns them as the first result set, and then uses #GHOSTEN to
 * return up to six optional result sets. Each optional set is returned only when its bit flag is
 * 1, and they always come in this order: periods, appointments, treatments, dental records,
 * booking history, execute orders.
 */
using System;
using System.Linq;

using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.DataAccess;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region  Stored procedures

        /// <summary>
        /// The attribute carries the same procedure name and the same two version pairs that the SP
        /// constructor receives below, plus further values read by the OpusDB attribute.
        /// </summary>
        [OPUS.DataAccess.OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus71, 2745, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2751)]
        public SP SelectGhostBookingDynamic2751()
        {
            // The SP object pairs the procedure name with its version values; the SQL text is
            // attached only at the end of the method.
            SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus71, 2745, "", OpusAppVer.Opus71, 2751);

            /* 
             * Ghost bookings dynamic func.
             */
            _commandLine = "";
            // The text is CREATE, not ALTER, so it fails if a procedure with this name already
            // exists in the database.
            _commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
            // @Business_ID, @Employee_ID and @Patient_ID each act as an optional filter: the WHERE
            // clause below accepts every row for that column when the value is 0.
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            // Leaving @ExecuteOrderGUID at its default turns off the execute-order filter in the
            // first query.
            _commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
            // @OnlyActivePatients has no default, so every call must pass it, even though 0 turns
            // the active-customer filter off.
            _commandLine += "@OnlyActivePatients bit,\n";
            // The six flags with default 0 switch the optional result sets on; a caller has to
            // know which flags it set in order to map the result sets it reads.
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
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText DateTime\n";
            _commandLine += "DECLARE @ghostBookingId int \n";
            _commandLine += "DECLARE @rowcount int \n";
            // Style 112 formats today as yyyymmdd; appending ' 00:00:00' and assigning to a
            // DateTime gives midnight today, so appointments earlier today still count as
            // upcoming.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            // The first query works out all ghost bookings matching the filters once, so every
            // later block only has to test GhostBookingID against #GHOSTEN instead of repeating
            // the joins.
            _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n";
            // AbsentCodeX and AbsentCodeY come from a Journal row with Kode 3100 that refers to
            // either the ghost booking or its original booking.
            _commandLine += "   (SELECT TOP 1 CodeX FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeX, '' AS PhoneContact, \n";
            _commandLine += "   Booking.AnnouncedDidNotTurnedUp, ISNULL(GhostBooking.Hidden, 0) AS HiddenRow, \n";
            _commandLine += "   (SELECT TOP 1 CodeY FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeY, '' AS TemplateType, \n";
            // BookingDate is the start of the customer's earliest Status 1 booking from this
            // moment on, or NULL when there is none.
            _commandLine += "   (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
            _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, \n";
            // RIGHT over '0000' plus the number pads to four digits, so EmployeeNo 7 gives '0007 '
            // plus the name, while 12345 is cut to '2345'.
            _commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
            // The temp table #GHOSTEN lives until the procedure ends and is shared by every block
            // that follows.
            _commandLine += "\tinto #GHOSTEN\n";
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "\tLEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
            // Each filter is written as "column = parameter OR parameter = 0", so a single query
            // serves both filtered and unfiltered calls.
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            // Because the Active test sits in WHERE, a value of 1 also drops ghost bookings with
            // no matching Customer row, since their Active is NULL.
            _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
            _commandLine += "\n";
            // This first result set is always returned. It adds the original booking's TS_Booking
            // as TS_BookingOrig and is sorted by GhostBookingID.
            _commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID ORDER BY #Ghosten.GhostBookingID\n";
            // Returns the Period rows whose Booking_ID equals a selected ghost booking's ID, with
            // the period employee's colour.
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT \n";
            _commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Appointments are the patient's bookings from midnight today onward, matched through
            // Actor_ID, so several rows can share one ghost booking.
            _commandLine += "if (@Appointments  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            // This piece has no newline, so the FROM on the next piece follows it on the same line
            // after a space.
            _commandLine += "   INTO #TEMP_APPOINTMENT ";
            _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\tAND [Start] >= @FromDateText\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            // The cursor lists each ghost booking with more than one appointment row and the count
            // minus one; for 3 rows Num is 2.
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
            // With SET ROWCOUNT 2 the DELETE removes only two of the three rows, so each ghost
            // booking keeps exactly one appointment.
            _commandLine += "\t\tSET ROWCOUNT @rowcount \n";
            _commandLine += "\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
            // Resetting ROWCOUNT to 0 removes the limit again; without it, later statements in the
            // procedure would also stop after @rowcount rows.
            _commandLine += "\t\tSET ROWCOUNT 0 \n";
            _commandLine += "\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
            _commandLine += "\t\tEND \n";
            // The cursor is closed and deallocated because the BookingHistory block declares a
            // cursor with the same name later in the same run.
            _commandLine += "\t\tCLOSE duplicate_cursor \n";
            _commandLine += "\t\tDEALLOCATE duplicate_cursor \n";
            _commandLine += "\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Returns booking-treatment links for the selected ghost bookings; the inner joins
            // drop any treatment that lacks a matching TreatmentCode, ItemCode or ItemCodeGroup
            // row.
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
            // When Treatment.Name is an empty string, the first 20 characters of Text are used as
            // the name, and a NULL Text becomes 20 spaces.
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
            // Returns, for each treatment link of a selected ghost booking, the Journal row named
            // by its DentalRecord_ID, with Journal columns given clearer aliases.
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
            // History rows are matched through the ghost booking's OriginalBooking_ID and limited
            // to Type 3, 4 or 5, then cut down by two cursor passes before they are returned.
            _commandLine += "if (@BookingHistory = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT  GhostBooking.GhostBookingID, BookingHistory.*, BaseBookingObject.TS_Booking\n";
            _commandLine += "\tINTO #TEMP_BOOKING \n";
            _commandLine += "\tFROM BookingHistory \n";
            // The INNER JOIN to BaseBookingObject and the #GHOSTEN test in WHERE mean that only
            // history rows with a matching ghost booking survive, despite the LEFT JOINs.
            _commandLine += "\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\tAND Type IN (3, 4, 5)\n";
            _commandLine += "\tORDER BY GhostBookingID\n";
            _commandLine += "\t\n";
            // The first pass works like the appointment cursor: a ghost booking with n history
            // rows loses n minus 1 of them.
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
            // The second pass removes repeated BookingHistoryID values, which remain when several
            // ghost booking rows share one original booking; @ghostBookingId holds the history ID
            // here.
            _commandLine += "declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
            _commandLine += "SELECT #TEMP_BOOKING.BookingHistoryID, \n";
            _commandLine += "COUNT(#TEMP_BOOKING.BookingHistoryID) -1 AS Num \n";
            _commandLine += "FROM #TEMP_BOOKING  \n";
            _commandLine += "GROUP BY #TEMP_BOOKING.BookingHistoryID \n";
            _commandLine += "HAVING ( COUNT(#TEMP_BOOKING.BookingHistoryID) > 1 ) \n";
            _commandLine += "open duplicate_cursor  \n";
            // Both passes reuse the cursor name, which is valid only because the first cursor was
            // deallocated just before.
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
            // Returns each ExecuteOrder row referenced by at least one selected ghost booking; a
            // referenced order appears once even if several ghost bookings point to it.
            _commandLine += "if (@ExecuteOrder = 1)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "RETURN\n";

            // Only here does the SP object receive the finished script; until this line
            // _commandLine holds text that is still being built.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

    }
}
