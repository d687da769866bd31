/*
 * Builds the T-SQL definitions of four stored procedures as text and returns each one in an SP
 * object, with the CREATE PROCEDURE script in CommandLine. Each method resets the shared
 * _commandLine field, appends the script one line at a time with explicit newlines, copies the
 * finished text into the SP and returns it. Each procedure first returns base booking data and
 * then further result sets, most of them switched on by bit parameters. The optional sets come
 * back in the order of the if blocks, so code that reads the results must count sets in that
 * order. The attribute on each method repeats the procedure name and version pairs given to the SP
 * constructor.
 */
namespace OPUS.DataAccess
{
	using System.Data.SqlClient;

	using OPUS.Main;

	internal partial class OpusSP
	{
		/// <summary>
		/// Generates the ghost booking procedure. It selects the matching ghost bookings into
		/// #GHOSTEN and returns them, then uses that temp table to limit every optional set to the
		/// same ghost booking IDs.
		/// </summary>
		[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1256, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1262)]
		public SP SelectGhostBookingDynamic1262()
		{
			SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 1256, "", OpusAppVer.Opus60, 1262);

			// _commandLine is a field shared by every builder in this class, so it is cleared
			// first. Without this reset the new script would be appended to the previous one.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
			_commandLine += "@Business_ID int,\n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@Patient_ID int,\n";
			_commandLine += "@OnlyActivePatients bit,\n";
			// The five flags default to 0. A caller that passes only the four ID and filter
			// parameters therefore gets the ghost booking set alone.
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
			// This builds midnight of today as yyyymmdd text and converts it implicitly to
			// DateTime; that form is read the same way whatever the session date format.
			_commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
			// BookingDate is the start of the patient's earliest booking with Status 1 that starts
			// at or after the current moment (GetDate, not midnight), or NULL if there is none.
			// The Booking row joined through OriginalBooking_ID supplies only the original booking
			// ID and the did-not-turn-up flag.
			_commandLine += "\tSELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  Booking.AnnouncedDidNotTurnedUp, (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
			_commandLine += "\tCustomer.CustomerNo, Customer.DisplayedPersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
			// Employee numbers are left padded to three digits and joined to the name. EmployeeNo
			// 7 gives '0007', whose last three characters are '007', so the result is '007 ' plus
			// the name; a number such as 1234 keeps only '234'. Under default concatenation
			// settings a NULL number or name yields NULL.
			_commandLine += "\tRIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
			_commandLine += "\tRIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
			// SELECT INTO creates the session temp table #GHOSTEN with the filtered rows. The
			// table lasts until the procedure ends, and it ties each optional set below to the
			// same ghost bookings.
			_commandLine += "\tinto #GHOSTEN\n";
			// Every join is LEFT, so a ghost booking with no customer, employee or original
			// booking still appears, with NULLs in those columns, unless the active filter below
			// removes it.
			_commandLine += "\tFROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "\tLEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
			_commandLine += "\tLEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "\tLEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
			// Each filter treats 0 as "any". @Employee_ID = 0 keeps every employee, while
			// @Employee_ID = 12 keeps only rows whose RespEmployee_ID is 12. Business and patient
			// work the same way.
			_commandLine += "\tWHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
			_commandLine += "\tAND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			_commandLine += "\tAND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			// With @OnlyActivePatients = 1, only rows whose customer has Active = 1 pass, and a
			// ghost booking without a customer has NULL Active and is dropped. With 0, no activity
			// check is made.
			_commandLine += "\tAND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
			_commandLine += "\tORDER BY GhostBookingID\n";
			_commandLine += "\n";
			// This is the first result set and is returned on every call.
			_commandLine += "\tSELECT * FROM #GHOSTEN\n";
			_commandLine += "if (@Period  = 1)\t\n";
			_commandLine += "BEGIN\n";
			_commandLine += "\tSELECT \n";
			// Periods are matched where Period.Booking_ID equals the ghost booking ID. Because the
			// join to Employee is LEFT, Colour is NULL when the period has no matching employee.
			_commandLine += "  \tGhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
			_commandLine += "\tFROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
			_commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "if (@Appointments  = 1)\t\n";
			_commandLine += "BEGIN\n";
			// Returns all bookings of the same patient, matched on Actor_ID rather than on the
			// ghost booking itself, that start at or after midnight today. Rows are grouped per
			// ghost booking and sorted by start. A patient with two ghost bookings gets the same
			// appointments listed once for each.
			_commandLine += "\tSELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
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
			// When Treatment.Name is blank, the name is taken from the first 20 characters of
			// Text, or 20 spaces if Text is NULL. A NULL Name matches no WHEN branch and stays
			// NULL.
			_commandLine += "\tSELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
			_commandLine += "\tFROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
			// These joins are INNER, so a treatment link is left out when its treatment, treatment
			// code, item code or item code group row is missing. ItemCode is matched on the same
			// ID as the treatment code.
			_commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			_commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			_commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			// The Price join is LEFT, so a link with no matching price still appears, with
			// PriceCode NULL.
			_commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
			_commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "END\n";
			_commandLine += "\t\n";
			_commandLine += "if (@DentalRecord = 1)\t\n";
			_commandLine += "BEGIN\n";
			// Returns one row per treatment link on a ghost booking whose DentalRecord_ID matches
			// a Journal row. The Journal columns come back under the aliases shown.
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
			// History rows are matched by comparing the ghost booking's OriginalBooking_ID with
			// OldBooking_ID, so they describe the original booking. The IN test on GhostBookingID
			// drops rows with no matching ghost booking, so the LEFT JOINs act like inner joins
			// here. Only Type values 3, 4 and 5 are returned.
			_commandLine += "\tSELECT  GhostBooking.GhostBookingID, BookingHistory.*\n";
			_commandLine += "\tFROM BookingHistory \n";
			_commandLine += "\tLEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
			_commandLine += "\tLEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "\tWHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "\tAND Type IN (3, 4, 5)\n";
			_commandLine += "\tORDER BY GhostBookingID\n";
			_commandLine += "\t\n";
			_commandLine += "END\n";
			_commandLine += "RETURN\n";

			// The finished script is handed to the SP only at this point. The field keeps the text
			// until the next builder resets it.
			sp.CommandLine = _commandLine;
			
			return sp;
		}

		/// <summary>
		/// Generates the procedure that loads one booking by ID. On request it also returns the
		/// booking's periods, resource, employee, patient, registering user, treatments with dental
		/// records, history and SMS links.
		/// </summary>
		[OpusDB("SelectBookingDynamicByID", 1780, OpusAppVer.Opus60, 1199, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1276)]
		public SP SelectBookingDynamicByID1276()
		{
			SP sp = new SP("SelectBookingDynamicByID", OpusAppVer.Opus60, 1199, "", OpusAppVer.Opus60, 1276);

			_commandLine = "";
			_commandLine += "            CREATE PROCEDURE dbo.SelectBookingDynamicByID\n";
			_commandLine += "@BookingID int,\n";
			_commandLine += "@Period bit = 0,\n";
			_commandLine += "@Resource bit = 0,\n";
			_commandLine += "@Employee bit = 0,\n";
			_commandLine += "@Patient bit = 0,\n";
			_commandLine += "@User\tbit = 0,\n";
			_commandLine += "@Treatment bit = 0,\n";
			_commandLine += "@BookingHistory bit = 0,\n";
			_commandLine += "@SMS bit = 0\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tBooking\t\talways \n";
			_commandLine += "Table\tPeriod\t\toptional\n";
			_commandLine += "Table\tResource\toptional\n";
			_commandLine += "Table \tEmployee\toptional\n";
			_commandLine += "Table \tPatient\toptional\n";
			_commandLine += "Table\tUser\t\toptional\n";
			_commandLine += "Table \tTreatment\toptional\n";
			_commandLine += "Table\tBookingHistory\toptional\n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			// The base booking data comes from SelectBookingByID, so whatever result sets it
			// returns come before every optional set here. That procedure must exist when this one
			// is executed.
			_commandLine += "Exec SelectBookingByID @BookingID\n";
			_commandLine += "\n";
			// Without BEGIN/END, each if covers only the single SELECT that follows it, which is
			// all each of these blocks needs.
			_commandLine += "if (@Period  = 1)\t\n";
			_commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Booking.TS_Booking\n";
			_commandLine += "\tFROM (Period INNER JOIN Booking ON BookingID = Booking_ID) \n";
			_commandLine += "\tWHERE Booking_ID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Resource  = 1)\t\n";
			// The resource is found through the booking's Resource_ID. A booking with no matching
			// resource gives an empty set, not a row of NULLs.
			_commandLine += "\tSELECT BookingID,  ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description]\n";
			_commandLine += "\tFROM Resource INNER JOIN Booking ON ResourceID = Resource_ID\n";
			_commandLine += "\tWHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Employee  = 1)\t\n";
			// The LEFT JOIN keeps the booking row even without a responsible employee, with
			// ActorID and EmployeeNo NULL. The number is padded to three digits as in the ghost
			// procedure, so 5 becomes '005'.
			_commandLine += "\tSELECT BookingID,  ActorID, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo\n";
			_commandLine += "\tFROM Booking  LEFT JOIN Employee ON ActorID = RespEmployee_ID\n";
			_commandLine += "\tWHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Patient  = 1)\t\n";
			_commandLine += "\tSELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, DisplayedPersonalNo, PersonalNo, DisplayedName\n";
			// The patient must exist in both MainActor and CustomerActor. If either row is
			// missing, the set is empty.
			_commandLine += "\tFROM MainActor MA INNER JOIN CustomerActor CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON MA.ActorID = Actor_ID\n";
			_commandLine += "\tWHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@User  = 1)\t\n";
			_commandLine += "\tSELECT BookingID,  UserID, ShortName\n";
			// User is bracketed because USER is a reserved word in T-SQL.
			_commandLine += "\tFROM [User] INNER JOIN Booking ON UserID = RegByUser_ID\n";
			_commandLine += "\tWHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "if (@Treatment = 1)\t\n";
			_commandLine += "BEGIN\n";
			// Unlike the ghost procedure, this set also returns ItemCodeGroup_ID. It has no Price
			// join, so PriceCode is not included.
			_commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID\n";
			_commandLine += "\tFROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			_commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			_commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			_commandLine += "\tWHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "\t\n";
			// This statement is inside the same BEGIN/END, so this dental record set is returned
			// only when @Treatment is 1.
			_commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			_commandLine += "\tFROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
			_commandLine += "\tWHERE BookingID = @BookingID \n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "\n";
			// Both history queries depend on the flag. The first finds history where this
			// booking is the old booking.
			_commandLine += "if (@BookingHistory = 1)\t\n";
			_commandLine += "BEGIN\n";
			_commandLine += "\tSELECT BookingHistory.*\n";
			_commandLine += "\tFROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.OldBooking_ID \n";
			_commandLine += "\tWHERE BookingID = @BookingID\t\n";
			_commandLine += "\n";
			// This query finds history where this booking is the new booking.
			_commandLine += "\tSELECT BookingHistory.*\n";
			_commandLine += "\tFROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID \n";
			_commandLine += "\tWHERE BookingID = @BookingID\t\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "\t\n";
			_commandLine += "if (@SMS = 1)\t\n";
			// Returns only the SMS rows linked to this booking through lnkBookingSMS. The inner
			// joins drop links whose SMS row is missing.
			_commandLine += "   SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status \n";
			_commandLine += "\tFROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  \n";
			_commandLine += "\tINNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n";
			_commandLine += "\tWHERE BookingID = @BookingID\t\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Generates a booking model procedure that takes no ID, so every set covers all booking
		/// models. The results start with whatever SelectBookingModelList returns.
		/// </summary>
		[OpusDB("SelectBookingModelDynamic", 1980, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1276)]
		public SP SelectBookingModelDynamic2052()
		{
			SP sp = new SP("SelectBookingModelDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1276);

			_commandLine = "";
			_commandLine += "            CREATE PROCEDURE dbo.SelectBookingModelDynamic\n";
			_commandLine += "@Period bit = 0,\n";
			_commandLine += "@Treatment bit = 0\n";
			_commandLine += "AS\n";
			_commandLine += "/*\n";
			_commandLine += "Returns:\n";
			_commandLine += "Table \tBookingModel\n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON;\n";
			_commandLine += "\n";
			_commandLine += "\tExec SelectBookingModelList\n";
			_commandLine += "\n";
			_commandLine += "if (@Period  = 1)\t\n";
			// Here Colour comes from EmployeeSimple, while the ghost procedure reads it from
			// Employee.
			_commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, BookingModel.TS_Booking\n";
			_commandLine += "\tFROM (Period INNER JOIN BookingModel ON BookingModelID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
			_commandLine += "\t\n";
			// Without BEGIN/END, this if governs only the treatment SELECT. The journal SELECT
			// further down is outside it and runs on every call, whatever @Treatment is.
			_commandLine += "if (@Treatment = 1)\t\n";
			_commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID, Price.PriceCode, ItemCode.ItemCodeGroup_ID \n";
			_commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			_commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			_commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			_commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID \n";
			_commandLine += "\n";
			// This dental record set is returned even when both flags are 0. A caller therefore
			// always receives the model list output followed by this set.
			_commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			_commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;

			return sp;
		}

		/// <summary>
		/// Generates a second definition of the same procedure with the same sets, except that each
		/// is sorted by BookingModel.Priority from highest to lowest. Rows with equal priority have
		/// no defined order.
		/// </summary>
		[OpusDB("SelectBookingModelDynamic", 1980, OpusAppVer.Opus71, 2052, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2079)]
		public SP SelectBookingModelDynamic2079()
		{
			SP sp = new SP("SelectBookingModelDynamic", OpusAppVer.Opus71, 2052, "", OpusAppVer.Opus71, 2079);

			_commandLine = "";
			_commandLine += "            CREATE PROCEDURE dbo.SelectBookingModelDynamic\n";
			_commandLine += "@Period bit = 0,\n";
			_commandLine += "@Treatment bit = 0\n";
			_commandLine += "AS\n";
			_commandLine += "/*\n";
			_commandLine += "Returns:\n";
			_commandLine += "Table \tBookingModel\n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON;\n";
			_commandLine += "\n";
			_commandLine += "\tExec SelectBookingModelList\n";
			_commandLine += "\n";
			_commandLine += "if (@Period  = 1)\t\n";
			_commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, BookingModel.TS_Booking\n";
			_commandLine += "\tFROM (Period INNER JOIN BookingModel ON BookingModelID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
			// Periods of models with equal priority may interleave, because no further sort key is
			// given.
			_commandLine += "\tORDER BY BookingModel.Priority DESC \n";
			_commandLine += "\t\n";
			// As in the earlier definition, this if covers only the next SELECT, so the journal
			// set at the end is returned on every call.
			_commandLine += "if (@Treatment = 1)\t\n";
			_commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID, Price.PriceCode, ItemCode.ItemCodeGroup_ID \n";
			_commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
			_commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
			_commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
			_commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
			_commandLine += "\tLEFT JOIN Price ON Price.PriceGUID = Price_GUID \n";
			_commandLine += "\tORDER BY BookingModel.Priority DESC \n";
			_commandLine += "\n";
			_commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
			_commandLine += "\tFROM lnkBookingTreatment  INNER JOIN BookingModel ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n";
			_commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
			// Rows are sorted only by the model's priority, so journal rows of different models
			// with the same priority can be mixed together.
			_commandLine += "\tORDER BY BookingModel.Priority DESC \n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";

			// As in the other builders, the script is attached to the SP only after the last line
			// has been appended.
			sp.CommandLine = _commandLine;
			
			return sp;

		}
	
	}
}
