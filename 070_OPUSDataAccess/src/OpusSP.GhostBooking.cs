/*
 * Builds, as text, the CREATE PROCEDURE scripts for three SQL Server stored procedures that
 * search, read and insert ghost bookings. Each script is returned in an SP object through its
 * CommandLine, and no SQL runs here. The search procedure copies the filtered ghost bookings into
 * a temporary table, then returns one more result set for each detail flag that is set. The by-ID
 * procedure returns one ghost booking with its periods and treatments. The insert procedure writes
 * a base row and a ghost row in one transaction and ends by executing the by-ID procedure, so that
 * procedure must exist whenever the insert runs.
 */
using System;
using System.Text;
using OPUS.Main;
using OPUS.BusinessLogic;
using Microsoft.SqlServer.Management.Smo;
using System.Windows.Forms;
using System.ComponentModel;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        /// <summary>
        /// Select ghost bookings registered within the selected date period,
        /// optionally with their periods, appointments, treatments, records,
        /// booking history and execute orders.
        /// </summary>
        [OpusDB("SelectGhostBookingDynamicWithinDates", 2631, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General)]
        
        public SP SelectGhostBookingDynamicWithinDates()
        {
            // The version and number passed here repeat the third and fourth arguments of the
            // OpusDB attribute above, and the two are kept equal in each method of this file.
            SP sp = new SP("SelectGhostBookingDynamicWithinDates", OpusAppVer.Opus71, 2941, "");
            // _commandLine is built up with +=, so it is cleared first; otherwise the script would
            // begin with whatever text an earlier builder left in the field.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamicWithinDates\n";
            // Parameters without a default (the three IDs, @OnlyActivePatients and both
            // registration dates) must be passed on every call, while the six detail flags default
            // to 0, so a caller sets only the ones it wants.
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
            _commandLine += "@OnlyActivePatients bit,\n";
            // Each flag set to 1 adds one result set after the ghost booking list, in this order:
            // periods, appointments, treatments, records, booking history, execute orders.
            // Positions shift with the flags, so @Period = 1 with @Treatment = 1 gives three sets:
            // ghosts, periods, treatments.
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Appointments bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@DentalRecord bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0,\n";
            _commandLine += "@ExecuteOrder bit = 0,\n";
            // Both registration bounds are inclusive and compare full date and time, so a
            // @RegDateTo at midnight leaves out rows registered later that same day.
            _commandLine += "@RegDateFrom DateTime,\n";
            _commandLine += "@RegDateTo DateTime\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tGhostBooking\talways \n";
            _commandLine += "*/ \n";
            // NOCOUNT keeps row-count messages from the many temp-table statements out of the
            // stream that carries the result sets.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText DateTime\n"; 
            // These two variables receive every fetch of the three duplicate-trimming cursor loops
            // below; the last loop stores booking history IDs in @ghostBookingId.
            _commandLine += "DECLARE @ghostBookingId int \n";
            _commandLine += "DECLARE @rowcount int \n";
            // Builds today's date at midnight from its yyyymmdd text. A call at 14:30
            // gives 00:00 of the same day, so the appointment filter below also includes bookings
            // earlier today that have already started.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            // The filtered ghost bookings go into the local temporary table #GHOSTEN, which every
            // optional block uses as its ID list, so the filters here bound all later result sets;
            // the table is dropped when the procedure ends.
            _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n";
            // AbsentCodeX takes one CodeX and AbsentCodeY the largest CodeY from journal rows with
            // this Kode that refer either to the ghost booking or to its original booking; both
            // are NULL when no such row exists.
            _commandLine += "   (SELECT TOP 1 CodeX FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeX, '' AS PhoneContact, \n";
            // HiddenRow turns a NULL Hidden into 0, so the column is never NULL.
            _commandLine += "   Booking.AnnouncedDidNotTurnedUp, ISNULL(GhostBooking.Hidden, 0) AS HiddenRow, \n";
            _commandLine += "   (SELECT MAX(CodeY) FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeY, '' AS TemplateType, \n";
            // BookingDate is the start of the customer's earliest Status 1 booking at or after the
            // current moment, not after midnight as in the appointments block, and is NULL when
            // there is none.
            _commandLine += "   (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
            _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, Customer.AddressProtection, \n";
            // The employee number is left-padded to four digits before a space and the name. For
            // example, 7 becomes '0007', a five-digit 12345 keeps only '2345', and under the
            // default CONCAT_NULL_YIELDS_NULL setting a missing employee makes the whole value
            // NULL.
            _commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
            _commandLine += "\tinto #GHOSTEN\n";
            // All joins are LEFT JOINs, so a ghost booking lacking a customer, employee, original
            // booking or waiting-list category still appears, with NULLs in those columns.
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "\tLEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
            // Each ID filter is switched off by passing 0: with @Employee_ID = 0 the OR is true
            // for every row, whatever RespEmployee_ID holds.
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            // With @OnlyActivePatients = 1, only rows whose customer has Active = 1 pass, which
            // also drops ghost bookings with no matching customer, since NULL never equals 1; with
            // 0, this test passes every row.
            _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
            _commandLine += "   AND (GhostBooking.RegDate >= @RegDateFrom AND GhostBooking.RegDate <= @RegDateTo)\n";
            _commandLine += "\n";
            // This first result set always comes back. It holds the #GHOSTEN rows ordered by ghost
            // booking ID, plus the original booking's TS_Booking as TS_BookingOrig, which is NULL
            // when there is no original booking.
            _commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID ORDER BY #Ghosten.GhostBookingID\n";
            // Periods match on Period.Booking_ID = GhostBookingID, so only periods stored against
            // the ghost booking itself are returned, in no set order, each with its employee's
            // colour.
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
            // Appointments are joined on Actor_ID, not on a booking ID, so each ghost booking is
            // paired with every booking of the same patient starting from midnight today; a ghost
            // booking whose patient has none gets no row.
            _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            _commandLine += "   INTO #TEMP_APPOINTMENT "; 
            _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n"; 
            _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\tAND [Start] >= @FromDateText\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            // The cursor counts, per ghost booking, the rows that went into #TEMP_APPOINTMENT,
            // using the same joins and filter so the counts agree. It keeps only ghosts with more
            // than one row, and Num is that count less one.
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
            // SET ROWCOUNT caps the DELETE at Num rows, leaving one row per ghost booking. For
            // example, a ghost with 3 upcoming bookings has Num 2, so two rows are deleted and one
            // is kept.
            _commandLine += "\t\tSET ROWCOUNT @rowcount \n";
            _commandLine += "\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
            // Resetting to 0 lifts the cap; without it every later statement in the procedure,
            // including the final SELECTs, would stop after the last Num rows.
            _commandLine += "\t\tSET ROWCOUNT 0 \n";
            _commandLine += "\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
            _commandLine += "\t\tEND \n";
            // The cursor is closed and deallocated here because the booking history block declares
            // another cursor with the same name.
            _commandLine += "\t\tCLOSE duplicate_cursor \n";
            _commandLine += "\t\tDEALLOCATE duplicate_cursor \n";
            // Returns the trimmed list, at most one appointment row per ghost booking.
            _commandLine += "\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
            // When Treatment.Name is '', the first 20 characters of Text are returned as Name, so
            // 'Filling of upper molar tooth' becomes 'Filling of upper mol', and a NULL Text gives
            // 20 spaces. A NULL Name does not equal '' and stays NULL.
            _commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
            // Treatments link to the ghost booking through lnkBookingTreatment.Booking_ID. The
            // inner joins drop any link whose treatment, treatment code, item code or item code
            // group is missing, and ItemCode is matched on the same ID as TreatmentCode.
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
            // Only treatment links that point to a journal entry through DentalRecord_ID come
            // back. No GhostBookingID column is selected, so Booking_ID carries the ghost booking
            // ID here.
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
            // History rows are found through the ghost's original booking (OldBooking_ID =
            // OriginalBooking_ID) and limited to Type 3, 4 or 5. The WHERE on GhostBookingID drops
            // rows the LEFT JOIN left without a ghost, and the inner join requires the original
            // booking's BaseBookingObject row.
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
            // First trim, as in the appointments block: Num is the per-ghost row count less one,
            // so each ghost booking keeps a single history row.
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
            // Second trim: ghost bookings copied from the same original booking share its history
            // rows, so one BookingHistoryID can still appear once per ghost. This pass keeps one
            // row per BookingHistoryID. For example, if ghosts 10 and 11 both kept history row 7,
            // one row for 7 remains and one ghost ends with no history row.
            _commandLine += "declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
            _commandLine += "SELECT #TEMP_BOOKING.BookingHistoryID, \n";
            _commandLine += "COUNT(#TEMP_BOOKING.BookingHistoryID) -1 AS Num \n";
            _commandLine += "FROM #TEMP_BOOKING  \n";
            _commandLine += "GROUP BY #TEMP_BOOKING.BookingHistoryID \n";
            _commandLine += "HAVING ( COUNT(#TEMP_BOOKING.BookingHistoryID) > 1 ) \n";
            _commandLine += "open duplicate_cursor  \n";
            // The history ID is fetched into @ghostBookingId, reused from the ghost loops, and
            // compared against BookingHistoryID in the DELETE below.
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
            _commandLine += "if (@ExecuteOrder = 1)\n";
            _commandLine += "BEGIN\n";
            // Returns each execute order referenced by at least one listed ghost booking, once,
            // since IN does not repeat rows for repeated references.
            _commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "RETURN\n";
 
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds a procedure that returns three result sets for one ghost booking ID, in fixed
        /// order: the ghost booking with customer and employee details, its periods sorted by
        /// start, and its treatments. An ID with no ghost booking, including NULL, yields three
        /// empty sets rather than an error.
        /// </summary>
        [OpusDB("SelectGhostBookingByID", 2635, OpusAppVer.Opus60, 1183, OPUS.Main.OpusBuild.General)]
        public SP SelectGhostBookingByID()
        {
            SP sp = new SP("SelectGhostBookingByID", OpusAppVer.Opus60, 1183, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingByID\n";
            _commandLine += "@GhostBookingID int\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tGhostBooking\talways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // Compared with the date search, this set has no absence codes, booking date, hidden
            // flag or waiting-list category, and it returns PersonalNo instead of
            // DisplayedPersonalNo.
            _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, Customer.CustomerNo, Customer.PersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, \n";
            // Employee labels are built as in the date search: the number padded to four digits, a
            // space, then the name.
            _commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "\tWHERE GhostBooking.GhostBookingID = @GhostBookingID\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID\n";
            _commandLine += "\n";
            // Periods here take their colour from EmployeeSimple, whereas the date search joins
            // Employee, and they are ordered by PeriodStart.
            _commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour\n";
            _commandLine += "\tFROM Period LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
            _commandLine += "\tWHERE Booking_ID = @GhostBookingID ORDER BY Period.PeriodStart\n";
            _commandLine += "\n";
            // Same treatment query as the date search, with ItemCode.ItemCodeGroup_ID added and
            // the filter applied directly to Booking_ID, so the same inner joins drop incomplete
            // links.
            _commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode, ItemCode.ItemCodeGroup_ID  \n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
            _commandLine += "\tWHERE Booking_ID = @GhostBookingID\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertGhostBooking", 2640, OpusAppVer.Opus71, 2598, OPUS.Main.OpusBuild.General)]
        public SP InsertGhostBooking()
        {
            SP sp = new SP("InsertGhostBooking", OpusAppVer.Opus71, 2598, "");
            // A local StringBuilder is used, so this method leaves the class's _commandLine field
            // untouched.
            System.Text.StringBuilder _commandLineStringBuilder = new System.Text.StringBuilder();

            _commandLineStringBuilder.Append("CREATE PROCEDURE [dbo].[Insertghostbooking] (@Business_ID              INT, \n");
            _commandLineStringBuilder.Append("                                             @BookingDuration_ID       INT, \n");
            _commandLineStringBuilder.Append("                                             @Meeting_ID               INT, \n");
            _commandLineStringBuilder.Append("                                             @BookingCategory_GUID     UNIQUEIDENTIFIER, \n");
            _commandLineStringBuilder.Append("                                             @RegByUser_ID             INT, \n");
            // @RegDate and @RevDate may be omitted; a NULL is replaced by GETDATE() below, and
            // SMALLDATETIME rounds it to the minute.
            _commandLineStringBuilder.Append("                                             @RegDate                  SMALLDATETIME = NULL, \n");
            _commandLineStringBuilder.Append("                                             @RevDate                  SMALLDATETIME = NULL, \n");
            _commandLineStringBuilder.Append("                                             @Duration                 INT, \n");
            _commandLineStringBuilder.Append("                                             @AllDayEvent              BIT, \n");
            _commandLineStringBuilder.Append("                                             @IsRecurring              BIT, \n");
            _commandLineStringBuilder.Append("                                             @Description              VARCHAR(500), \n");
            _commandLineStringBuilder.Append("                                             @BookingCode              INT, \n");
            _commandLineStringBuilder.Append("                                             @Busy                     BIT, \n");
            _commandLineStringBuilder.Append("                                             @Private                  BIT, \n");
            _commandLineStringBuilder.Append("                                             @Actor_ID                 INT, \n");
            _commandLineStringBuilder.Append("                                             @RespEmployee_ID          INT, \n");
            _commandLineStringBuilder.Append("                                             @OriginalBooking_ID       INT, \n");
            _commandLineStringBuilder.Append("                                             @GhostType                TINYINT, \n");
            _commandLineStringBuilder.Append("                                             @ShortNotice              BIT, \n");
            _commandLineStringBuilder.Append("                                             @Priority                 TINYINT, \n");
            _commandLineStringBuilder.Append("                                             @Notes                    VARCHAR(1000), \n");
            // @TS_Booking is meant to carry the original booking's rowversion as the caller read
            // it; NULL takes the unchecked branch below.
            _commandLineStringBuilder.Append("                                             @TS_Booking               TIMESTAMP, \n");
            _commandLineStringBuilder.Append("                                             @WaitinglistCategory_GUID UNIQUEIDENTIFIER, \n");
            _commandLineStringBuilder.Append("                                             @Difficulty               TINYINT) \n");
            _commandLineStringBuilder.Append("AS \n");
            _commandLineStringBuilder.Append("  SET NOCOUNT OFF \n");
            _commandLineStringBuilder.Append("  DECLARE @ID AS INT \n");
            _commandLineStringBuilder.Append(" \n");
            _commandLineStringBuilder.Append("  IF ( @RegDate IS NULL ) \n");
            _commandLineStringBuilder.Append("    SET @RegDate = Getdate() \n");
            _commandLineStringBuilder.Append(" \n");
            _commandLineStringBuilder.Append("  IF ( @RevDate IS NULL ) \n");
            _commandLineStringBuilder.Append("    SET @RevDate = Getdate() \n");
            _commandLineStringBuilder.Append(" \n");
            // With XACT_ABORT ON, a run-time error rolls back the whole transaction, so a failure
            // in the second INSERT also undoes the first.
            _commandLineStringBuilder.Append("  SET XACT_ABORT ON \n");
            _commandLineStringBuilder.Append("  BEGIN TRAN \n");
            _commandLineStringBuilder.Append(" \n");
            _commandLineStringBuilder.Append("  IF ( @TS_Booking IS NULL ) --Inget timestamp är inskickat och det finns ingen anledning att kontrollera \n");
            _commandLineStringBuilder.Append("    BEGIN \n");
            _commandLineStringBuilder.Append("        INSERT INTO BaseBookingObject \n");
            _commandLineStringBuilder.Append("                    (Business_ID, \n");
            _commandLineStringBuilder.Append("                     BookingDuration_ID, \n");
            _commandLineStringBuilder.Append("                     Meeting_ID, \n");
            _commandLineStringBuilder.Append("                     BookingCategory_GUID, \n");
            _commandLineStringBuilder.Append("                     RegByUser_ID, \n");
            _commandLineStringBuilder.Append("                     RegDate, \n");
            _commandLineStringBuilder.Append("                     RevDate, \n");
            _commandLineStringBuilder.Append("                     Duration, \n");
            _commandLineStringBuilder.Append("                     AllDayEvent, \n");
            _commandLineStringBuilder.Append("                     IsRecurring, \n");
            _commandLineStringBuilder.Append("                     [Description], \n");
            _commandLineStringBuilder.Append("                     BookingCode, \n");
            _commandLineStringBuilder.Append("                     Busy, \n");
            _commandLineStringBuilder.Append("                     Private, \n");
            _commandLineStringBuilder.Append("                     WaitinglistCategory_GUID, \n");
            _commandLineStringBuilder.Append("                     Difficulty) \n");
            _commandLineStringBuilder.Append("        VALUES      ( @Business_ID, \n");
            _commandLineStringBuilder.Append("                      @BookingDuration_ID, \n");
            _commandLineStringBuilder.Append("                      @Meeting_ID, \n");
            _commandLineStringBuilder.Append("                      @BookingCategory_GUID, \n");
            _commandLineStringBuilder.Append("                      @RegByUser_ID, \n");
            _commandLineStringBuilder.Append("                      @RegDate, \n");
            _commandLineStringBuilder.Append("                      @RevDate, \n");
            _commandLineStringBuilder.Append("                      @Duration, \n");
            _commandLineStringBuilder.Append("                      @AllDayEvent, \n");
            _commandLineStringBuilder.Append("                      @IsRecurring, \n");
            _commandLineStringBuilder.Append("                      @Description, \n");
            _commandLineStringBuilder.Append("                      @BookingCode, \n");
            _commandLineStringBuilder.Append("                      @Busy, \n");
            _commandLineStringBuilder.Append("                      @Private, \n");
            _commandLineStringBuilder.Append("                      @WaitinglistCategory_GUID, \n");
            _commandLineStringBuilder.Append("                      @Difficulty) \n");
            _commandLineStringBuilder.Append(" \n");
            // @@IDENTITY picks up the identity created by the BaseBookingObject insert, and it
            // becomes GhostBookingID, so both rows share one ID.
            _commandLineStringBuilder.Append("        SET @ID = @@IDENTITY \n");
            _commandLineStringBuilder.Append(" \n");
            _commandLineStringBuilder.Append("        INSERT INTO GhostBookingObject \n");
            _commandLineStringBuilder.Append("                    (GhostBookingID, \n");
            _commandLineStringBuilder.Append("                     OriginalBooking_ID, \n");
            _commandLineStringBuilder.Append("                     Actor_ID, \n");
            _commandLineStringBuilder.Append("                     RespEmployee_ID, \n");
            _commandLineStringBuilder.Append("                     GhostType, \n");
            _commandLineStringBuilder.Append("                     ShortNotice, \n");
            _commandLineStringBuilder.Append("                     Priority, \n");
            _commandLineStringBuilder.Append("                     Notes) \n");
            _commandLineStringBuilder.Append("        VALUES      (@ID, \n");
            _commandLineStringBuilder.Append("                     @OriginalBooking_ID, \n");
            _commandLineStringBuilder.Append("                     @Actor_ID, \n");
            _commandLineStringBuilder.Append("                     @RespEmployee_ID, \n");
            _commandLineStringBuilder.Append("                     @GhostType, \n");
            _commandLineStringBuilder.Append("                     @ShortNotice, \n");
            _commandLineStringBuilder.Append("                     @Priority, \n");
            _commandLineStringBuilder.Append("                     @Notes) \n");
            _commandLineStringBuilder.Append("    END \n");
            _commandLineStringBuilder.Append("  ELSE --Timestamp är inskickat och vi kontrollerar att bokningen inte har ändrats \n");
            _commandLineStringBuilder.Append("    BEGIN \n");
            _commandLineStringBuilder.Append("        INSERT INTO BaseBookingObject \n");
            _commandLineStringBuilder.Append("                    (Business_ID, \n");
            _commandLineStringBuilder.Append("                     BookingDuration_ID, \n");
            _commandLineStringBuilder.Append("                     Meeting_ID, \n");
            _commandLineStringBuilder.Append("                     BookingCategory_GUID, \n");
            _commandLineStringBuilder.Append("                     RegByUser_ID, \n");
            _commandLineStringBuilder.Append("                     RegDate, \n");
            _commandLineStringBuilder.Append("                     RevDate, \n");
            _commandLineStringBuilder.Append("                     Duration, \n");
            _commandLineStringBuilder.Append("                     AllDayEvent, \n");
            _commandLineStringBuilder.Append("                     IsRecurring, \n");
            _commandLineStringBuilder.Append("                     [Description], \n");
            _commandLineStringBuilder.Append("                     BookingCode, \n");
            _commandLineStringBuilder.Append("                     Busy, \n");
            _commandLineStringBuilder.Append("                     Private, \n");
            _commandLineStringBuilder.Append("                     WaitinglistCategory_GUID, \n");
            _commandLineStringBuilder.Append("                     Difficulty) \n");
            // INSERT ... SELECT from Booking adds a row only if the original booking exists with
            // exactly this TS_Booking. Because a rowversion changes on every update, an edit made
            // since the caller's read makes the SELECT return nothing.
            _commandLineStringBuilder.Append("        SELECT TOP 1 @Business_ID, \n");
            _commandLineStringBuilder.Append("                     @BookingDuration_ID, \n");
            _commandLineStringBuilder.Append("                     @Meeting_ID, \n");
            _commandLineStringBuilder.Append("                     @BookingCategory_GUID, \n");
            _commandLineStringBuilder.Append("                     @RegByUser_ID, \n");
            _commandLineStringBuilder.Append("                     @RegDate, \n");
            _commandLineStringBuilder.Append("                     @RevDate, \n");
            _commandLineStringBuilder.Append("                     @Duration, \n");
            _commandLineStringBuilder.Append("                     @AllDayEvent, \n");
            _commandLineStringBuilder.Append("                     @IsRecurring, \n");
            _commandLineStringBuilder.Append("                     @Description, \n");
            _commandLineStringBuilder.Append("                     @BookingCode, \n");
            _commandLineStringBuilder.Append("                     @Busy, \n");
            _commandLineStringBuilder.Append("                     @Private, \n");
            _commandLineStringBuilder.Append("                     @WaitinglistCategory_GUID, \n");
            _commandLineStringBuilder.Append("                     @Difficulty \n");
            _commandLineStringBuilder.Append("        FROM   Booking \n");
            _commandLineStringBuilder.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
            _commandLineStringBuilder.Append("                 AND TS_Booking = @TS_Booking ) \n");
            // The SET below has to follow the INSERT directly, because @@ROWCOUNT reflects only
            // the most recent statement.
            _commandLineStringBuilder.Append(" \n");
            // If no row was inserted, @ID stays NULL.
            _commandLineStringBuilder.Append("        SET @ID = CASE WHEN @@ROWCOUNT > 0 THEN @@IDENTITY END \n");
            _commandLineStringBuilder.Append(" \n");
            // The ghost row uses the same condition as the base insert: with an unchanged booking
            // both rows are written, and with a stale timestamp neither is, so the transaction
            // commits with no new rows.
            _commandLineStringBuilder.Append("        INSERT INTO GhostBookingObject \n");
            _commandLineStringBuilder.Append("                    (GhostBookingID, \n");
            _commandLineStringBuilder.Append("                     OriginalBooking_ID, \n");
            _commandLineStringBuilder.Append("                     Actor_ID, \n");
            _commandLineStringBuilder.Append("                     RespEmployee_ID, \n");
            _commandLineStringBuilder.Append("                     GhostType, \n");
            _commandLineStringBuilder.Append("                     ShortNotice, \n");
            _commandLineStringBuilder.Append("                     Priority, \n");
            _commandLineStringBuilder.Append("                     Notes) \n");
            _commandLineStringBuilder.Append("        SELECT TOP 1 @ID, \n");
            _commandLineStringBuilder.Append("                     @OriginalBooking_ID, \n");
            _commandLineStringBuilder.Append("                     @Actor_ID, \n");
            _commandLineStringBuilder.Append("                     @RespEmployee_ID, \n");
            _commandLineStringBuilder.Append("                     @GhostType, \n");
            _commandLineStringBuilder.Append("                     @ShortNotice, \n");
            _commandLineStringBuilder.Append("                     @Priority, \n");
            _commandLineStringBuilder.Append("                     @Notes \n");
            _commandLineStringBuilder.Append("        FROM   Booking \n");
            _commandLineStringBuilder.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
            _commandLineStringBuilder.Append("                 AND TS_Booking = @TS_Booking ) \n");
            _commandLineStringBuilder.Append("    END \n");
            _commandLineStringBuilder.Append(" \n");
            _commandLineStringBuilder.Append("  COMMIT TRAN \n");
            _commandLineStringBuilder.Append(" \n");
            // The caller receives SelectGhostBookingByID's three result sets for @ID: the new
            // ghost booking, or three empty sets when @ID is NULL after a failed timestamp check.
            _commandLineStringBuilder.Append("  EXEC Selectghostbookingbyid @ID ");

            sp.CommandLine = _commandLineStringBuilder.ToString();
            return sp;


        }

    }
}
