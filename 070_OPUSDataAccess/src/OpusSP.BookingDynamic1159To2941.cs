/*
 * Builds the text of two SQL Server stored procedures and returns each inside an SP object;
 * nothing here runs against a database. Each method clears the shared _commandLine member, appends
 * the CREATE PROCEDURE script line by line, then copies the finished text into the SP's
 * CommandLine, so two builds on the same instance must not overlap. The first script selects ghost
 * bookings by filters and a registration-date range, keeps the matching IDs in a temporary table
 * and returns extra tables for them on request. The second filters bookings by comma-separated
 * employee and resource ID lists plus dates, and runs each requested extra query as dynamic SQL.
 */
using System;
using System.Linq;
using OPUS.DataAccess;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {

        /// <summary>
        /// Returns the script for SelectGhostBookingDynamicWithinDates. The procedure always
        /// returns the ghost booking table first. Each bit flag set to 1 then appends one more
        /// result set, in the fixed order Period, Appointments, Treatment, DentalRecord,
        /// BookingHistory, ExecuteOrder, so a reader must map tables by position according to the
        /// flags it passed.
        /// </summary>
        [OpusDB("SelectGhostBookingDynamicWithinDates", 2631, OpusAppVer.Opus71, 2921, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2941)]
        public SP SelectGhostBookingDynamicWithinDates2941()
        {
            // The SP repeats the procedure name and the two version/number pairs that also appear
            // in the OpusDB attribute above.
            SP temp = new SP("SelectGhostBookingDynamicWithinDates", OpusAppVer.Opus71, 2921, "", OpusAppVer.Opus71, 2941);
            // Cleared first because _commandLine is shared with SelectBookingDynamic1159;
            // otherwise text left from an earlier build would end up in front of this script.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamicWithinDates\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@ExecuteOrderGUID uniqueidentifier = '00000000-0000-0000-0000-000000000000',\n";
            _commandLine += "@OnlyActivePatients bit,\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Appointments bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@DentalRecord bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0,\n";
            _commandLine += "@ExecuteOrder bit = 0,\n";
            _commandLine += "@RegDateFrom DateTime,\n";
            _commandLine += "@RegDateTo DateTime\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tGhostBooking\talways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // @ghostBookingId and @rowcount are the FETCH targets for every duplicate-trimming
            // cursor below; the second BookingHistory pass reuses @ghostBookingId to hold a
            // BookingHistoryID.
            _commandLine += "DECLARE @FromDateText DateTime\n";
            _commandLine += "DECLARE @ghostBookingId int \n";
            _commandLine += "DECLARE @rowcount int \n";
            // Builds today's date at midnight as text shaped like 'yyyymmdd 00:00:00'. The
            // implicit cast back into a DateTime drops the
            // time of day. The appointments block compares against it so that bookings earlier
            // today still count.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            // Collects the matching ghost bookings with customer, employee and waiting-list
            // details into #GHOSTEN. Every later block reads that table for its GhostBookingID
            // filter, so the optional tables only describe rows of the first result.
            _commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n";
            // AbsentCodeX and AbsentCodeY come from Journal rows with Kode 3100 that are linked to
            // either the ghost booking ID or its original booking ID. X is taken with TOP 1 and no
            // ORDER BY, while Y is the MAX, so the two values need not come from the same Journal
            // row.
            _commandLine += "   (SELECT TOP 1 CodeX FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeX, '' AS PhoneContact, \n";
            _commandLine += "   Booking.AnnouncedDidNotTurnedUp, ISNULL(GhostBooking.Hidden, 0) AS HiddenRow, \n";
            _commandLine += "   (SELECT MAX(CodeY) FROM Journal WHERE Kode = 3100 AND (RefTBID = GhostBookingID OR RefTBID = OriginalBooking_ID)) AS AbsentCodeY, '' AS TemplateType, \n";
            // BookingDate is the earliest Status 1 booking of the same customer that starts at or
            // after the current moment, or NULL when there is none. Unlike @FromDateText it keeps
            // the time of day, so a booking earlier today is not picked.
            _commandLine += "   (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
            _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile, Customer.BirthDate, Customer.PersonalNo, \n";
            // Pads the employee number to four digits by prefixing zeros and keeping the last four
            // characters: EmployeeNo 7 gives '00007' and then '0007', while 12345 keeps only
            // '2345'. A NULL EmployeeNo makes the whole value NULL. RegEmployee is the customer's
            // responsible employee; EmployeeSimple is the ghost booking's own.
            _commandLine += "\tRIGHT('0000' + Convert(varchar, RegEmployee.EmployeeNo), 4)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName, WaitinglistCategory.Name AS WaitinglistCategoryName\n";
            _commandLine += "\tinto #GHOSTEN\n";
            // The LEFT JOINs keep a ghost booking even when its customer, employees, original
            // booking or waiting-list category is missing; those columns are then NULL.
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "\tLEFT JOIN WaitingListCategory ON GhostBooking.WaitinglistCategory_GUID = WaitinglistCategory.WaitinglistCategoryGUID\n";
            // Each of the three ID filters is switched off by passing 0. With @Employee_ID = 0 the
            // OR branch is true for every row; with @Employee_ID = 5 only rows whose
            // RespEmployee_ID is 5 pass.
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            // With @OnlyActivePatients = 1 only rows whose customer has Active = 1 pass. This also
            // drops ghost bookings with no matching customer, since a NULL Active never equals 1.
            // With 0, every row passes whatever its Active value.
            _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "   AND (GhostBooking.ExecuteOrder_GUID = @ExecuteOrderGUID OR @ExecuteOrderGUID = '00000000-0000-0000-0000-000000000000')\n";
            // Both registration bounds have no default and are inclusive; a @RegDateTo holding a
            // midnight time excludes rows registered later that same day.
            _commandLine += "   AND (GhostBooking.RegDate >= @RegDateFrom AND GhostBooking.RegDate <= @RegDateTo)\n";
            _commandLine += "\n";
            // First result set: the #GHOSTEN rows plus the original booking's TS_Booking from
            // BaseBookingObject, ordered by GhostBookingID. The LEFT JOIN leaves TS_BookingOrig
            // NULL for ghosts without an original booking.
            _commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID ORDER BY #Ghosten.GhostBookingID\n";
            // Period rows are linked through a Booking_ID equal to the GhostBookingID, not through
            // a real booking ID. The employee's Colour is NULL when the employee row is missing.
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
            // Joins on Actor_ID, so each ghost booking is paired with every booking of the same
            // customer that starts today or later. The cursor below trims this to one row per
            // ghost booking before the table is returned.
            _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            _commandLine += "   INTO #TEMP_APPOINTMENT ";
            _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\tAND [Start] >= @FromDateText\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            // The cursor repeats the same joins and filters as the insert, so its counts match the
            // rows in #TEMP_APPOINTMENT. Num is the surplus per ghost booking; for example, three
            // bookings give Num 2. Ghost bookings with a single row are not listed at all.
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
            // SET ROWCOUNT caps the DELETE at Num rows, so with Num 2 two of the three rows go and
            // one stays. The reset to 0 right after is needed; otherwise the cap would also apply
            // to later statements, including the final SELECT.
            _commandLine += "\t\tSET ROWCOUNT @rowcount \n";
            _commandLine += "\t\tDELETE FROM #TEMP_APPOINTMENT WHERE #TEMP_APPOINTMENT.GhostBookingID = @ghostBookingId  \n";
            _commandLine += "\t\tSET ROWCOUNT 0 \n";
            _commandLine += "\t\tFETCH NEXT FROM duplicate_cursor INTO @ghostBookingId, @rowcount \n";
            _commandLine += "\t\tEND \n";
            // Closing and deallocating frees the name duplicate_cursor, which the BookingHistory
            // block declares again. A second DECLARE of a cursor name that still exists would
            // fail.
            _commandLine += "\t\tCLOSE duplicate_cursor \n";
            _commandLine += "\t\tDEALLOCATE duplicate_cursor \n";
            // Appointments result set, holding at most one booking per ghost booking.
            _commandLine += "\t\tSELECT * fROM #TEMP_APPOINTMENT \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
            // Treatment links are found through a Booking_ID equal to the GhostBookingID. The
            // INNER JOINs drop any link whose treatment, treatment code, item code or item code
            // group is missing, and ItemCode is matched on the same ID as TreatmentCode. The Name
            // column falls back to at most the first 20 characters of Text.
            _commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            // Price is a LEFT JOIN, so a link without a price row is kept with PriceCode NULL.
            _commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "\t\n";
            _commandLine += "if (@DentalRecord = 1)\t\n";
            _commandLine += "\n";
            _commandLine += "BEGIN\n";
            // Only treatment links whose DentalRecord_ID matches a Journal.ID appear. The Journal
            // columns are renamed to RecordID, CustomerID, EmployeeLicenseID, BusinessLicenseID
            // and PriceRate for the reader.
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
            // History rows are found by matching the ghost's OriginalBooking_ID to
            // BookingHistory.OldBooking_ID, limited to Type 3, 4 or 5. The ghost ID filter in the
            // WHERE and the INNER JOIN to BaseBookingObject discard rows where the LEFT JOIN found
            // no ghost, so the join acts as an inner join.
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
            // First trimming pass, using the same pattern as the appointments cursor: afterwards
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
            // The second pass groups by BookingHistoryID instead. Two ghost bookings that share an
            // original booking can each still hold the same history row after the first pass. A
            // count of 2 gives Num 1, so one copy is deleted and only one ghost booking keeps that
            // history row.
            _commandLine += "declare duplicate_cursor CURSOR FAST_FORWARD FOR \n";
            _commandLine += "SELECT #TEMP_BOOKING.BookingHistoryID, \n";
            _commandLine += "COUNT(#TEMP_BOOKING.BookingHistoryID) -1 AS Num \n";
            _commandLine += "FROM #TEMP_BOOKING  \n";
            _commandLine += "GROUP BY #TEMP_BOOKING.BookingHistoryID \n";
            _commandLine += "HAVING ( COUNT(#TEMP_BOOKING.BookingHistoryID) > 1 ) \n";
            _commandLine += "open duplicate_cursor  \n";
            // Here @ghostBookingId receives a BookingHistoryID, which matches the filter in the
            // DELETE below.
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
            // BookingHistory result set, after both trimming passes.
            _commandLine += "SELECT * fROM #TEMP_BOOKING\t\t \n";
            _commandLine += "END\n";
            _commandLine += "if (@ExecuteOrder = 1)\n";
            _commandLine += "BEGIN\n";
            // Returns the ExecuteOrder rows whose GUID appears on any selected ghost booking.
            // Because IN is used, a GUID shared by several ghosts does not repeat the row.
            _commandLine += "Select * from ExecuteOrder WHERE ExecuteOrderGUID in (Select ExecuteOrder_GUID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "RETURN\n";

            // The method returns the script text without running it.
            temp.CommandLine = _commandLine;
            return temp;
        }


        /// <summary>
        /// Returns the script for SelectBookingDynamic. The procedure parses two comma-separated ID
        /// lists into temporary tables and builds one WHERE clause from them and the dates. It then
        /// calls SelectBookingList, and for each flag set to 1 it appends that WHERE text to a
        /// fixed SELECT and runs it through sp_executesql. Result sets follow in the order Period,
        /// Resource, Employee, Patient, User, Treatment (two sets), BookingHistory, SMS.
        /// </summary>
        [OpusDB("SelectBookingDynamic", 1800, OpusAppVer.Opus60, 1146, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1159)]
        public SP SelectBookingDynamic1159()
        {
            SP temp = new SP("SelectBookingDynamic", OpusAppVer.Opus60, 1146, "", OpusAppVer.Opus60, 1159);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBookingDynamic\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0,\n";
            _commandLine += "@Patient bit = 0,\n";
            _commandLine += "@User bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0,\n";
            _commandLine += "@SMS bit = 0,\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null, \n";
            // @EmployeeID and @Resources have no defaults, so every call must pass both; each one
            // is a comma-separated list of integer IDs.
            _commandLine += "@EmployeeID varchar(500), \n";
            _commandLine += "@Resources varchar(500),\n";
            _commandLine += "@SearchCriteria tinyint = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tBooking\t\talways \n";
            _commandLine += "Table\tPeriod\t\toptional\n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "Table \tEmployee\toptional\n";
            _commandLine += "Table \tPatient\toptional\n";
            _commandLine += "Table\tUser\t\toptional\n";
            _commandLine += "Table\tTreatment\toptional\n";
            _commandLine += "Table\tSMS\toptional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Where varchar(1000)\n";
            _commandLine += "DECLARE @Select varchar(3000)\n";
            _commandLine += "DECLARE @SelectBooking nvarchar(3000)\n";
            _commandLine += "DECLARE @IdList varchar(510)\n";
            _commandLine += "DECLARE @IdPos int\n";
            _commandLine += "\n";
            // Temporary tables created here stay visible inside the sp_executesql batches below.
            // That is why the dynamic WHERE text can refer to #EmployeeIDs and #ResourceIDs by
            // name.
            _commandLine += "CREATE TABLE #EmployeeIDs (ID int)\n";
            _commandLine += "CREATE TABLE #ResourceIDs (ID int)\n";
            _commandLine += "\n";
            // Appending a comma lets the loop treat the last ID like the others. Trace for ' 3,
            // ,12': the text becomes ' 3, ,12,'. The first piece ' 3' is trimmed and stored as 3,
            // the blank middle piece is skipped, '12' is stored, and the loop ends when no comma
            // is left. A piece that is not a whole number makes the CAST raise a conversion error.
            _commandLine += "SET @IdList = @EmployeeID + ','\n";
            _commandLine += "SET @IdPos = CHARINDEX(',', @IdList)\n";
            _commandLine += "WHILE @IdPos > 0\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tIF LTRIM(RTRIM(LEFT(@IdList, @IdPos - 1))) <> ''\n";
            _commandLine += "\t\tINSERT INTO #EmployeeIDs (ID) VALUES (CAST(LTRIM(RTRIM(LEFT(@IdList, @IdPos - 1))) AS int))\n";
            // Keeps the rest of the list after the comma. 510 is the declared size of @IdList,
            // which fits 500 characters of input plus the added comma.
            _commandLine += "\tSET @IdList = SUBSTRING(@IdList, @IdPos + 1, 510)\n";
            _commandLine += "\tSET @IdPos = CHARINDEX(',', @IdList)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Same split as above, this time filling #ResourceIDs from the resource list.
            _commandLine += "SET @IdList = @Resources + ','\n";
            _commandLine += "SET @IdPos = CHARINDEX(',', @IdList)\n";
            _commandLine += "WHILE @IdPos > 0\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tIF LTRIM(RTRIM(LEFT(@IdList, @IdPos - 1))) <> ''\n";
            _commandLine += "\t\tINSERT INTO #ResourceIDs (ID) VALUES (CAST(LTRIM(RTRIM(LEFT(@IdList, @IdPos - 1))) AS int))\n";
            _commandLine += "\tSET @IdList = SUBSTRING(@IdList, @IdPos + 1, 510)\n";
            _commandLine += "\tSET @IdPos = CHARINDEX(',', @IdList)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Rebuilds each date as text without zero padding; for example, month 3 and day 7 give
            // '-3-7'. The from text starts at midnight and the to text ends at 23:59:59, so the
            // whole last day is covered to the second. A NULL date gives NULL text, which is only
            // used when that date is present.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
            _commandLine += "\n";
            // SearchCriteria 1 requires a booking to match both lists. Any other value accepts a
            // match on either list. In the else branch of the @Resources test, any booking that
            // has a resource at all passes the resource side.
            _commandLine += "if(@SearchCriteria = 1)\n";
            _commandLine += "begin\n";
            _commandLine += "\tSET @Where = ' WHERE (Resource_ID IN (SELECT ID FROM #ResourceIDs) AND (Booking.RespEmployee_ID IN (SELECT ID FROM #EmployeeIDs)))'\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "begin\n";
            _commandLine += "\tif (@Resources <> '')\n";
            _commandLine += "\t\tSET @Where = ' WHERE (Resource_ID IN (SELECT ID FROM #ResourceIDs) OR (Booking.RespEmployee_ID IN (SELECT ID FROM #EmployeeIDs)))'\n";
            _commandLine += "\telse\n";
            _commandLine += "\t\tSET @Where = ' WHERE (NOT Resource_ID IS NULL OR (Booking.RespEmployee_ID IN (SELECT ID FROM #EmployeeIDs)))'\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Both dates give an inclusive BETWEEN on Start, only a from date gives Start >=, and
            // only a to date compares [End] rather than Start. Each '''' adds one quote character,
            // so the text reads, for example, AND Start >= '<from text>'.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND [End] <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Called with the raw parameters rather than @Where, so its rows follow its own
            // filtering. Its output comes before every optional result set below.
            _commandLine += "Exec SelectBookingList @GetFromDate, @GetToDate, @EmployeeID, @Resources, @SearchCriteria\n";
            _commandLine += "\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Period  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // Each optional block follows one pattern. A fixed SELECT joins Booking, because the
            // @Where text names Booking columns. @Where is appended, the result is copied into the
            // nvarchar @SelectBooking that sp_executesql requires, and the statement runs. Here,
            // Period rows join on Booking_ID and take the employee's Colour from EmployeeActor.
            _commandLine += "\t\tSET @Select = 'SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EA.Colour, Booking.TS_Booking FROM (Period INNER JOIN Booking ON Booking_ID = BookingID) LEFT JOIN EmployeeActor AS EA ON EA.ActorID = Period.Employee_ID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Resource  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            _commandLine += "\t\tSET @Select = 'SELECT BookingID, ResourceID, TS_Resource, Office_ID, Room_ID, ResourceName, Resource.[Description] FROM Resource INNER JOIN Booking ON Resource_ID = ResourceID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tif (@Employee  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // Doubled quotes inside the literal become single quotes in the dynamic text. The
            // employee number is padded to three digits (7 gives '007'), not the four used in the
            // ghost procedure.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  ActorID, RIGHT(''000'' + Convert(varchar, EmployeeNo), 3) as EmployeeNo FROM Booking  LEFT JOIN EmployeeActor AS EA ON EA.ActorID = RespEmployee_ID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Patient  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // Patient rows need both a MainActor and a CustomerActor row for the booking's
            // Actor_ID; bookings lacking either are left out.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, DisplayedPersonalNo, PersonalNo, DisplayedName FROM MainActor as MA INNER JOIN CustomerActor AS CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON Actor_ID = MA.ActorID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\tEND\n";
            _commandLine += "\n";
            _commandLine += "\tif (@User = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // User is a reserved word in T-SQL, so the table name is bracketed. Rows link through
            // the booking's RegByUser_ID.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  UserID, ShortName FROM [User] INNER JOIN Booking ON RegByUser_ID = UserID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\tif (@Treatment = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // Each '''''' literal is two quote characters, so the dynamic text reads CASE
            // Treatment.Name WHEN '' THEN. The padded-spaces literal is built the same way. As in
            // the ghost procedure, the INNER JOINs drop links that are missing any code row.
            _commandLine += "\t\tSET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain,  CASE Treatment.Name WHEN ' + '''''' + ' THEN SUBSTRING(ISNULL(Treatment.Text, ' + '''                    ''' + '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID '\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\n";
            // A second query runs inside the same flag, so @Treatment = 1 adds two result sets:
            // the treatment links first, then the links that have a Journal entry, with its
            // renamed columns.
            _commandLine += "\t\tSET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, PriceRateType, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID '\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\n";
            _commandLine += "\tEND\n";
            _commandLine += "\tif (@BookingHistory = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // History is matched on NewBooking_ID here, whereas the ghost procedure matches
            // OldBooking_ID, and no duplicate trimming is done.
            _commandLine += "\t\tSET @Select = 'SELECT BookingHistory.*, BookingID FROM BookingHistory INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID  '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\tEND\n";
            _commandLine += "\n";
            _commandLine += "\t\t\tif (@SMS = 1)\t\n";
            _commandLine += "\tBEGIN\t\n";
            // SMS rows need both a lnkBookingSMS link and a matching SMS row.
            _commandLine += "\t\tSET @Select = 'SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID '\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking\n";
            _commandLine += "\tEND\t\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            temp.CommandLine = _commandLine;
            return temp;
        }
     }
     
    
}
