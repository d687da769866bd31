/*
 * Builds, as text, two definitions of the SQL Server stored procedure
 * dbo.SelectGhostBookingDynamic and returns each inside an SP object. Each method clears the
 * shared _commandLine field, appends the CREATE PROCEDURE script line by line, copies it into
 * CommandLine and returns the SP. The script always yields the filtered GhostBooking rows first.
 * It then yields one further result set for each bit flag set to 1, in the order the IF blocks
 * appear, so a caller reading sets by position must know which flags it passed. The second
 * definition adds an active-patient filter and a booking-history set, and keeps the filtered rows
 * in a temporary table that its later blocks reuse.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Contains SP's used for all DBM-databases. 
    /// </summary>
    internal partial class OpusSP
    {

        /// <summary>
        /// Selects GhostBooking(s) with related information
        /// </summary>
        [OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1158)]
        public SP SelectGhostBookingDynamic1158()
        {
            // The constructor repeats the procedure name and the version values given in the
            // OpusDB attribute above.
            SP thisSP = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 0, "",
                               OpusAppVer.Opus60, 1158);

            // _commandLine is a class field rather than a local, so it is reset here; without
            // this, text left by an earlier call to either method would end up in front of the new
            // script.
            _commandLine = "";
            _commandLine += "          CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
            // The three ID parameters have no defaults, so every call must pass them; a value of 0
            // switches that filter off, as the WHERE clauses below show.
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            // The bit flags default to 0, so a caller that passes only the IDs gets just the
            // GhostBooking result set.
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Appointments bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@DentalRecord bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tGhostBooking\talways \n";
            _commandLine += "*/ \n";
            // NOCOUNT suppresses the row-count messages, so the client sees only the SELECT
            // outputs as results.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText DateTime\n";
            // The date is rebuilt as yyyymmdd text and cast back to DateTime, which cuts
            // off the time of day; for example 14:35 on 3 March of a given year becomes that day
            // at 00:00:00, so appointments that started earlier today still count as upcoming.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            _commandLine += "\n";
            // BookingOriginalID is the joined booking's OriginalBookingID when set, else its own
            // BookingID; when OriginalBooking_ID matches no Booking row the LEFT JOIN leaves both
            // NULL and so does the result.
            _commandLine += "\tSELECT GhostBooking.*,CASE WHEN Booking.OriginalBookingID IS NULL THEN Booking.BookingID ELSE Booking.OriginalBookingID END AS BookingOriginalID, \n";
            _commandLine += "\tCustomer.CustomerNo, Customer.PersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
            // The employee number is padded and the name appended: number 7 gives '0007', RIGHT
            // keeps '007', so the result is '007' followed by a space and the name. A number such
            // as 1234 keeps only '234'. Under the default CONCAT_NULL_YIELDS_NULL setting, a NULL
            // number or name makes the whole value NULL.
            _commandLine += "\tRIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('000' + Convert(varchar, Employee.EmployeeNo), 3)  + ' ' + Employee.DisplayedName AS EmpDisplayedName\n";
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            // The alias lets Employee be joined twice: RegEmployee is the customer's responsible
            // employee, while the next join gives the ghost booking's own responsible employee.
            _commandLine += "\tLEFT JOIN Employee AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN Employee ON GhostBooking.RespEmployee_ID = Employee.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            // Each filter passes everything when its parameter is 0. For example, @Employee_ID 0,
            // @Business_ID 5 and @Patient_ID 0 return every ghost booking of business 5. The same
            // three conditions are repeated in each block below so the extra sets cover the same
            // ghost bookings.
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "\tORDER BY GhostBookingID\n";
            _commandLine += "\n";
            // Period rows belong to a ghost booking when their Booking_ID equals its
            // GhostBookingID. The inner join drops ghost bookings without periods, and the left
            // join leaves Colour NULL when the period's employee is not found.
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT   GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Appointments  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT GhostBooking.GhostBookingID, Employee.DisplayedName AS BookingEmployee, Booking.*\n";
            // Bookings are matched on the patient, not on the ghost booking's original booking.
            // Every booking of that patient starting from today's midnight is therefore returned,
            // and a patient with two matching ghost bookings gets each booking twice, once per
            // GhostBookingID.
            _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
            _commandLine += "\tLEFT JOIN Employee ON Booking.RespEmployee_ID = Employee.ActorID\n";
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "\tAND [Start] >= @FromDateText\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
            // When Treatment.Name is the empty string, the first 20 characters of Text are used,
            // or 20 spaces when Text is NULL. A NULL Name does not match WHEN '' and stays NULL.
            _commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
            // The chain of inner joins drops any link whose treatment, treatment code, item code
            // or item code group is missing, while a missing price only leaves PriceCode NULL.
            // ItemCode is joined on its ID being equal to the TreatmentCodeID.
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "END\n";
            _commandLine += "\t\n";
            _commandLine += "if (@DentalRecord = 1)\t\n";
            _commandLine += "BEGIN\n";
            // This set has no GhostBookingID column, so its rows are tied back to ghost bookings
            // through Booking_ID.
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "\tFROM lnkBookingTreatment \n";
            // The inner join drops links whose DentalRecord_ID is NULL or has no Journal row.
            _commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            _commandLine += "\tINNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // RETURN without a value gives the procedure a return code of 0.
            _commandLine += "RETURN\n";

            // The method only builds the text; running the script is left to whatever receives the
            // SP.
            thisSP.CommandLine = _commandLine;
            return thisSP;
        }

        /// <summary>
        /// Selects GhostBooking(s) with related information
        /// </summary>
        [OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1288, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1708)]
        public SP SelectGhostBookingDynamic1708()
        {
            // Both methods build the same procedure name; only the version values here and in the
            // attribute tell the two definitions apart.
            SP thisSP = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 1288, "",
                OpusAppVer.Opus62, 1708);

            _commandLine = "";
            _commandLine += "\t\tCREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            // @OnlyActivePatients has no default, so unlike the flags below it must always be
            // passed; @BookingHistory enables a fifth optional result set.
            _commandLine += "@OnlyActivePatients bit,\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Appointments bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@DentalRecord bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tGhostBooking\talways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText DateTime\n";
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            // BookingDate is the start of the customer's earliest Status 1 booking at or after the
            // current moment. It compares with GetDate() itself, not with @FromDateText, so a
            // booking earlier today is not picked. It is NULL when no such booking or customer row
            // exists.
            _commandLine += "\tSELECT GhostBooking.*, CASE WHEN Booking.OriginalBookingID IS NULL THEN Booking.BookingID ELSE Booking.OriginalBookingID END AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
            _commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.DisplayedName, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
            _commandLine += "\tRIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "\tRIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
            // INTO stores the filtered rows in a local temporary table instead of returning them,
            // and SQL Server drops that table when the procedure ends.
            _commandLine += "\tinto #GHOSTEN\n";
            _commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            // EmployeeSimple supplies both name columns here, while the Period block below still
            // joins Employee for Colour.
            _commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            // With 1, only ghost bookings whose customer has Active = 1 remain. This also drops
            // ghost bookings without a Customer row, because the LEFT JOIN leaves Active NULL.
            // With 0, the condition is off.
            _commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "\tORDER BY GhostBookingID\n";
            _commandLine += "\n";
            // This is the first result set the caller receives. It holds every stored row plus
            // TS_BookingOrig, the TS_Booking of the BaseBookingObject whose ID equals
            // BookingOriginalID, which is NULL when none matches.
            _commandLine += "\tSELECT #Ghosten.*, BaseBookingObject.TS_Booking as TS_BookingOrig FROM #GHOSTEN LEFT JOIN BaseBookingObject ON #GHOSTEN.BookingOriginalID = BaseBookingObject.BaseBookingID \n";
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT \n";
            _commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
            // Each optional block filters by membership in #GHOSTEN rather than repeating the
            // conditions, so it follows exactly the rows of the first set, the active-patient
            // condition included.
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "if (@Appointments  = 1)\t\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            // As in the first definition, bookings are joined on the patient, so each upcoming
            // booking appears once per matching ghost booking of that patient.
            _commandLine += "\tFROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
            _commandLine += "\tLEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\tAND [Start] >= @FromDateText\n";
            _commandLine += "\tORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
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
            _commandLine += "if (@DentalRecord = 1)\t\n";
            _commandLine += "\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "\tFROM lnkBookingTreatment \n";
            _commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            // The inner joins to Journal and GhostBooking keep only links that have both a record
            // and a ghost booking.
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
            _commandLine += "\tFROM BookingHistory \n";
            // History rows belong to a ghost booking when its OriginalBooking_ID equals
            // OldBooking_ID. The inner join to BaseBookingObject and the #GHOSTEN filter discard
            // rows without such a ghost booking, so this left join behaves as an inner one.
            _commandLine += "\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
            _commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "             INNER JOIN BaseBookingObject ON GhostBooking.OriginalBooking_ID = BaseBookingObject.BaseBookingID \n";
            _commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            // Only history rows whose Type is 3, 4 or 5 are kept. TS_Booking here comes from the
            // original booking's BaseBookingObject, not from GhostBooking.
            _commandLine += "\tAND Type IN (3, 4, 5)\n";
            _commandLine += "\tORDER BY GhostBookingID\n";
            _commandLine += "\t\n";
            _commandLine += "END\n";
            _commandLine += "RETURN\n";

            thisSP.CommandLine = _commandLine;
            return thisSP;
        }
    }
}
