/*
 * Produces the text of SQL Server CREATE PROCEDURE scripts and hands each back inside an SP
 * object, without running any SQL itself. Each method carries an OpusDB attribute whose procedure
 * name and two version/number pairs are repeated in its SP constructor call. The first three
 * methods assemble their script in the shared _commandLine field, clearing it first and assigning
 * the finished string to SP.CommandLine before returning. The last builds its script in a local
 * StringBuilder instead. The scripts cover a multi-result ghost booking query, two successive
 * forms of a material and treatment code lookup, and a batch import of bookings.
 */
using System;
using System.Data.SqlClient;

using OPUS.Main;

namespace OPUS.DataAccess 
{
    /// <summary>
    /// Contains all stored procedures to be called when the Opus database object target is checked.
    /// </summary>
	internal partial class OpusSP 
	{

        /// <summary>
        /// Opus 6.0
        /// F421458
        /// SelectGhostBookingDynamic must be updated.
        /// </summary>
        [OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1186, OPUS.Main.OpusBuild.General,
        OpusAppVer.Opus60, 1234)]
        public SP SelectGhostBookingDynamic1234()
        {
            // The name and both version/number pairs passed here match the OpusDB attribute on
            // this method, and the empty string argument is passed the same way by the other three
            // builders here.
            SP selectSP = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 1186, "",
                OpusAppVer.Opus60, 1234);

            // _commandLine is a field the first three builders all write to, so it is cleared
            // before appending; otherwise script text left by an earlier call would end up in
            // front of this procedure.
            _commandLine = "";
            _commandLine += "		CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
            // In every query below, an ID parameter of 0 switches its filter off through the
            // pattern "column = @p OR @p = 0". For example, @Employee_ID = 0 keeps ghost bookings
            // of every responsible employee, while @Employee_ID = 12 keeps only those whose
            // RespEmployee_ID is 12. These three ID parameters have no defaults, so callers must
            // supply them.
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            // @OnlyActivePatients also has no default. The five bit flags after it default to 0,
            // so a caller passing only the first four parameters gets just the first result set.
            _commandLine += "@OnlyActivePatients bit,\n";
            // Each flag set to 1 adds one result set, always in the order periods, appointments,
            // treatments, dental record, booking history. Sets whose flag is 0 are skipped, so
            // with @Period = 0 and @Treatment = 1 the treatments become the second set, and the
            // reader must know the flags to map the sets.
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
            // SET NOCOUNT ON suppresses the row-count messages between statements, so a client
            // stepping through several result sets receives only the data.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // Despite its name this holds a DateTime, not text; it is set once and read only by
            // the appointment query.
            _commandLine += "DECLARE @FromDateText DateTime\n";
            // Builds today's date at midnight from its yyyymmdd text,
            // so the appointment set below keeps bookings that started earlier today instead of
            // only those after the current time.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
            _commandLine += "\n";
            // This first result set is returned whatever the flags are. It holds each matching
            // ghost booking with its patient's contact columns, two employee display names, and
            // the original booking's OriginalBookingID renamed to BookingOriginalID.
            _commandLine += "	SELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n";
            _commandLine += "	Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
            // RIGHT('000' + number, 3) zero-pads the employee number to three characters before
            // the display name; employee 7 gives '0007', then '007', so the column reads '007 '
            // followed by DisplayedName.
            _commandLine += "	RIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "	RIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
            // All joins here are LEFT JOINs, so a ghost booking with no customer, employee or
            // original booking still appears with NULLs in those columns, unless the
            // active-patient filter below removes it.
            _commandLine += "	FROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	LEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "	LEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "	LEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            // With @OnlyActivePatients = 1 a row is kept only where Customer.Active is 1. A ghost
            // booking with no matching customer has NULL there and is dropped, because NULL = 1 is
            // not true. With 0 the customer state is ignored.
            _commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "	ORDER BY GhostBookingID\n";
            _commandLine += "\n";
            // The optional sets repeat the same four filters as the first set, which keeps their
            // rows tied to the ghost bookings listed there.
            _commandLine += "if (@Period  = 1)	\n";
            _commandLine += "BEGIN\n";
            _commandLine += "	SELECT   GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, GhostBooking.TS_Booking\n";
            // Periods are matched through Period.Booking_ID = GhostBookingID. The Colour column
            // comes from the period's own Employee_ID, not from the ghost booking's responsible
            // employee.
            _commandLine += "	FROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Appointments  = 1)	\n";
            _commandLine += "BEGIN\n";
            // Appointments are linked by patient, not by booking: every Booking with the same
            // Actor_ID is returned once for each of that patient's ghost bookings. A patient with
            // two ghost bookings and three current bookings yields six rows.
            _commandLine += "	SELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
            _commandLine += "	FROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
            _commandLine += "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            // [Start] is compared with midnight today, so a booking that began at 08:00 today is
            // still returned at 15:00, while bookings from earlier days are left out.
            _commandLine += "	AND [Start] >= @FromDateText\n";
            _commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "	ORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Treatment = 1)	\n";
            _commandLine += "BEGIN\n";
            // When Treatment.Name is an empty string, the first 20 characters of Treatment.Text
            // are shown instead, or 20 spaces if Text is NULL. A NULL Name does not match '' and
            // is returned as NULL.
            _commandLine += "	SELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
            // Because these are inner joins, a treatment link appears only when its treatment,
            // treatment code, item code and item code group all exist. Price is joined by LEFT
            // JOIN, so a missing price only leaves PriceCode NULL.
            _commandLine += "	FROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            // ItemCode is matched on the same ID as the treatment code, which is how the item code
            // group's ColourInScheduler reaches each treatment row.
            _commandLine += "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "	LEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "END\n";
            _commandLine += "	\n";
            _commandLine += "if (@DentalRecord = 1)	\n";
            _commandLine += "BEGIN\n";
            // Several Journal columns are renamed on output, for example PID to CustomerID and
            // Takst to PriceRate, so readers of this set must use the aliases.
            _commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "	FROM lnkBookingTreatment \n";
            // Only treatment links whose DentalRecord_ID matches a Journal row are returned, since
            // this is an inner join.
            _commandLine += "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            _commandLine += "	INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "	\n";
            _commandLine += "if (@BookingHistory = 1)	\n";
            _commandLine += "BEGIN\n";
            // BookingHistory drives this query, and GhostBooking is attached through
            // OriginalBooking_ID = OldBooking_ID. When all three ID filters and
            // @OnlyActivePatients are 0, every history row of the listed types passes, including
            // one with no ghost booking, whose GhostBookingID is then NULL.
            _commandLine += "	SELECT  GhostBooking.GhostBookingID, BookingHistory.*\n";
            _commandLine += "	FROM BookingHistory \n";
            _commandLine += "	LEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
            _commandLine += "	AND Type IN (3, 4, 5)\n";
            _commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
            _commandLine += "	ORDER BY GhostBookingID\n";
            _commandLine += "	\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // RETURN with no value ends the procedure with status 0 after whichever result sets
            // were produced.
            _commandLine += "RETURN\n";

            // The finished script reaches the caller only through CommandLine on the returned SP.
            selectSP.CommandLine = _commandLine;
            return selectSP;
        }

        /// <summary>
        /// Opus 6.0 - Fiks for feil i Stored1241.
		/// F425338
        /// SelectMaterialBondingColor must be updated.
        /// </summary>
        [OpusDB("SelectMaterialBondingColor", 2161, OpusAppVer.Opus60, 1226, OPUS.Main.OpusBuild.General,
        OpusAppVer.Opus60, 1241)]
        public SP SelectMaterialBondingColor1241()
        {
            SP selectSP = new SP("SelectMaterialBondingColor", OpusAppVer.Opus60, 1226, "",
                OpusAppVer.Opus60, 1241);

            _commandLine = "";
            // The procedure takes no parameters and returns three result sets in fixed order: all
            // of MaterialRegister, all of lnkMaterialTreatmentCode, then a fixed selection of
            // treatment codes.
            _commandLine += "CREATE PROCEDURE [dbo].[SelectMaterialBondingColor]\n";
            _commandLine += "AS\n";
            _commandLine += "    SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "    -- Insert statements for procedure here\n";
            _commandLine += "    SELECT * FROM MaterialRegister\n";
            _commandLine += "	select * from lnkMaterialTreatmentCode\n";
            _commandLine += "\n";
            // The third set lists TreatmentCodeID and FullName for 22 fixed IDs, sorted by
            // FullName, so the order of the WHERE conditions does not affect the output. An ID
            // absent from TreatmentCode simply produces no row.
            _commandLine += "    select TreatmentCodeID, FullName from TreatmentCode \n";
            // Each condition line ends in \n because a SQL "--" comment runs to the end of its
            // line. Without the newline, the next "TreatmentCodeID = ..." condition would fall
            // inside the comment and drop out of the WHERE clause.
            _commandLine += "	where	TreatmentCodeID = 24200 or -- Anestesi\n";
            _commandLine += "			TreatmentCodeID = 24500 or -- Fasade\n";
            _commandLine += "			TreatmentCodeID = 25100 or -- Fissur\n";
            _commandLine += "			TreatmentCodeID = 26000 or -- Gull\n";
            _commandLine += "			TreatmentCodeID = 26100 or -- Porselen\n";
            _commandLine += "			TreatmentCodeID = 26400 or -- Bropillar\n";
            _commandLine += "			TreatmentCodeID = 26500 or -- Broledd\n";
            _commandLine += "			TreatmentCodeID = 29600 or -- Amalgam\n";
            _commandLine += "			TreatmentCodeID = 29700 or -- Kompositt\n";
            _commandLine += "			TreatmentCodeID = 29800 or -- Glass\n";
            _commandLine += "			TreatmentCodeID = 29850 or -- Midl. fylling\n";
            _commandLine += "			TreatmentCodeID = 26300 or -- Krone\n";
            _commandLine += "			TreatmentCodeID = 26600 or \n";
            _commandLine += "			TreatmentCodeID = 29300 or -- Behandling 1\n";
            _commandLine += "			TreatmentCodeID = 29310 or -- Behandling 2\n";
            _commandLine += "			TreatmentCodeID = 29320 or -- Behandling 3\n";
            _commandLine += "			TreatmentCodeID = 29393 or -- Bue\n";
            _commandLine += "			TreatmentCodeID = 29394 or -- Bond\n";
            _commandLine += "			TreatmentCodeID = 29395 or -- Bracket\n";
            _commandLine += "			TreatmentCodeID = 28200 or -- Implantat\n";
            _commandLine += "			TreatmentCodeID = 20900 or\n";
            // The final ID carries no trailing "or", which keeps the WHERE clause complete before
            // ORDER BY.
            _commandLine += "			TreatmentCodeID = 20800\n";
            _commandLine += "\n";
            _commandLine += "			\n";
            _commandLine += "			\n";
            _commandLine += "\n";
            _commandLine += "	order by FullName\n";

            selectSP.CommandLine = _commandLine;
            return selectSP;
        }

        /// <summary>
        /// Opus 6.0
		/// F429648
        /// SelectMaterialBondingColor must be updated.
        /// </summary>
        [OpusDB("SelectMaterialBondingColor", 2161, OpusAppVer.Opus60, 1241, OPUS.Main.OpusBuild.General,
        OpusAppVer.Opus60, 1293)]
        public SP SelectMaterialBondingColor1293()
        {
            // The first pair here, Opus60 with 1241, equals the second pair of
            // SelectMaterialBondingColor1241, so the two builders for this procedure form a chain.
            SP selectSP = new SP("SelectMaterialBondingColor", OpusAppVer.Opus60, 1241, "",
                OpusAppVer.Opus60, 1293);

            _commandLine = "";
            // Produces the same three result sets as SelectMaterialBondingColor1241, with the same
            // statements apart from spacing and keyword case.
            _commandLine += "CREATE PROCEDURE [dbo].[SelectMaterialBondingColor]\n";
            _commandLine += "AS\n";
            _commandLine += "    SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "    -- Insert statements for procedure here\n";
            _commandLine += "   SELECT * FROM MaterialRegister\n";
            _commandLine += "	SELECT * from lnkMaterialTreatmentCode\n";
            _commandLine += "\n";
            // The ID list holds the 22 IDs of SelectMaterialBondingColor1241 plus 29396, 23 in
            // all. 28200 sits earlier in the list, which changes nothing because the conditions
            // are ORed and rows are sorted by FullName.
            _commandLine += "   SELECT TreatmentCodeID, FullName from TreatmentCode \n";
            _commandLine += "	WHERE	TreatmentCodeID = 24200 or -- Anestesi\n";
            _commandLine += "			TreatmentCodeID = 24500 or -- Fasade\n";
            _commandLine += "			TreatmentCodeID = 25100 or -- Fissur\n";
            _commandLine += "			TreatmentCodeID = 26000 or -- Gull\n";
            _commandLine += "			TreatmentCodeID = 26100 or -- Porselen\n";
            _commandLine += "			TreatmentCodeID = 26400 or -- Bropillar\n";
            _commandLine += "			TreatmentCodeID = 26500 or -- Broledd\n";
            _commandLine += "			TreatmentCodeID = 29600 or -- Amalgam\n";
            _commandLine += "			TreatmentCodeID = 29700 or -- Kompositt\n";
            _commandLine += "			TreatmentCodeID = 29800 or -- Glass\n";
            _commandLine += "			TreatmentCodeID = 29850 or -- Midl. fylling\n";
            _commandLine += "			TreatmentCodeID = 26300 or -- Krone\n";
            _commandLine += "			TreatmentCodeID = 28200 or -- Implantat\n";
            _commandLine += "			TreatmentCodeID = 26600 or -- Midl. krone\n";
            _commandLine += "			TreatmentCodeID = 29300 or -- Behandling 1\n";
            _commandLine += "			TreatmentCodeID = 29310 or -- Behandling 2\n";
            _commandLine += "			TreatmentCodeID = 29320 or -- Behandling 3\n";
            _commandLine += "			TreatmentCodeID = 29393 or -- Bue\n";
            _commandLine += "			TreatmentCodeID = 29394 or -- Bond\n";
            _commandLine += "			TreatmentCodeID = 29395 or -- Bracket\n";
            // An ID added mid-list keeps its trailing "or". Adding one after 20800 would also
            // require an "or" on the line before it, since the last condition has none.
            _commandLine += "			TreatmentCodeID = 29396 or -- Diverse_material\n";
            _commandLine += "			TreatmentCodeID = 20900 or -- Endodonti\n";
            // The "-- Protese" comment follows the final condition, so the \n ending this line is
            // what keeps the following ORDER BY from being swallowed by the comment.
            _commandLine += "			TreatmentCodeID = 20800 -- Protese\n";
            _commandLine += "\n";
            _commandLine += "			\n";
            _commandLine += "			\n";
            _commandLine += "\n";
            _commandLine += "	order by FullName\n";

            selectSP.CommandLine = _commandLine;
            return selectSP;
        }
		
		
		/// <summary>
		/// External booking import.
		/// InsertBookingImport must be updated.
		/// </summary>
		[OpusDB("InsertBookingImport", 7025, OpusAppVer.Opus62, 1718, OPUS.Main.OpusBuild.General,
		OpusAppVer.Opus71, 2598)]
		public SP InsertBookingImport2598()
		{
			// The SP's version pairs repeat the attribute: Opus62 with 1718, then Opus71 with
			// 2598.
			SP insertbookingimport = new SP("InsertBookingImport", OpusAppVer.Opus62, 1718, "",
				OpusAppVer.Opus71, 2598);
			// A local StringBuilder is used, so this builder leaves the shared _commandLine field
			// untouched.
			System.Text.StringBuilder sb = new System.Text.StringBuilder();
			// The procedure declares no parameters; its body works on whatever rows BookingImport
			// holds when it runs.
			sb.Append("CREATE PROCEDURE dbo.Insertbookingimport \n");
			sb.Append("AS \n");
			// These are local variables, not parameters. @ID receives each new identity value, and
			// the variables named in the FETCH statements receive each row's columns. The "= NULL"
			// forms give an initial NULL.
			sb.Append("  DECLARE @Business_ID               INT, \n");
			sb.Append("          @BookingDuration_ID        INT, \n");
			sb.Append("          @Meeting_ID                INT, \n");
			sb.Append("          @BookingCategory_GUID      UNIQUEIDENTIFIER, \n");
			sb.Append("          @RegByUser_ID              INT, \n");
			sb.Append("          @RegDate                   SMALLDATETIME = NULL, \n");
			sb.Append("          @RevDate                   SMALLDATETIME = NULL, \n");
			sb.Append("          @Duration                  INT, \n");
			sb.Append("          @AllDayEvent               BIT, \n");
			sb.Append("          @IsRecurring               BIT, \n");
			sb.Append("          @Description               VARCHAR(300), \n");
			sb.Append("          @BookingCode               INT, \n");
			sb.Append("          @Busy                      BIT, \n");
			sb.Append("          @Private                   BIT, \n");
			sb.Append("          @Actor_ID                  INT, \n");
			sb.Append("          @RespEmployee_ID           INT, \n");
			sb.Append("          @Recall_GUID               UNIQUEIDENTIFIER, \n");
			sb.Append("          @RecallBatch_GUID          UNIQUEIDENTIFIER, \n");
			sb.Append("          @Resource_ID               INT, \n");
			sb.Append("          @Start                     SMALLDATETIME, \n");
			sb.Append("          @End                       SMALLDATETIME, \n");
			sb.Append("          @Status                    SMALLINT, \n");
			sb.Append("          @SetToBeCalled             BIT, \n");
			sb.Append("          @Called                    BIT, \n");
			sb.Append("          @AnnouncedDidNotTurnedUp   SMALLDATETIME = NULL, \n");
			sb.Append("          @QuickCallSystem           BIT, \n");
			sb.Append("          @PatientHasArrived         DATETIME, \n");
			sb.Append("          @DeliveryMessageType       SMALLINT, \n");
			sb.Append("          @CreatedInWorkScheduleMode BIT, \n");
			sb.Append("          @Deleted_ID                INT, \n");
			sb.Append("          @SMSReminder               BIT, \n");
			sb.Append("          @ID                        INT \n");
			sb.Append(" \n");
			// The first step copies every BookingImport row whose Actor_ID is 0 into
			// BookingImportLog. The INSERT column list and the SELECT list must stay in the same
			// order, since values are matched by position.
			sb.Append("  INSERT INTO BookingImportLog \n");
			sb.Append("              ([BookingID], \n");
			sb.Append("               [Business_ID], \n");
			sb.Append("               [BookingCategory_GUID], \n");
			sb.Append("               [RegByUser_ID], \n");
			sb.Append("               [RegDate], \n");
			sb.Append("               [RevDate], \n");
			sb.Append("               [Duration], \n");
			sb.Append("               [AllDayEvent], \n");
			sb.Append("               [IsRecurring], \n");
			sb.Append("               [Description], \n");
			sb.Append("               [BookingCode], \n");
			sb.Append("               [Busy], \n");
			sb.Append("               [Private], \n");
			sb.Append("               [Actor_ID], \n");
			sb.Append("               [RespEmployee_ID], \n");
			sb.Append("               [Resource_ID], \n");
			sb.Append("               [Start], \n");
			sb.Append("               [End], \n");
			sb.Append("               [Status], \n");
			sb.Append("               [SetToBeCalled], \n");
			sb.Append("               [Called], \n");
			sb.Append("               [AnnouncedDidNotTurnedUp], \n");
			sb.Append("               [PatientHasArrived], \n");
			sb.Append("               [BookingDuration_ID], \n");
			sb.Append("               [Meeting_ID], \n");
			sb.Append("               [OriginalBookingID], \n");
			sb.Append("               [Recall_GUID], \n");
			sb.Append("               [RecallBatch_GUID], \n");
			sb.Append("               [QuickCallSystem], \n");
			sb.Append("               [DeliveryMessageType], \n");
			sb.Append("               [OldBookingID], \n");
			sb.Append("               [OldActor_ID], \n");
			sb.Append("               [OldBusiness_ID], \n");
			sb.Append("               [OldRespEmployee_ID], \n");
			sb.Append("               [OldResource_ID]) \n");
			sb.Append("  SELECT [BookingID], \n");
			sb.Append("         [Business_ID], \n");
			sb.Append("         [BookingCategory_GUID], \n");
			sb.Append("         [RegByUser_ID], \n");
			sb.Append("         [RegDate], \n");
			sb.Append("         [RevDate], \n");
			sb.Append("         [Duration], \n");
			sb.Append("         [AllDayEvent], \n");
			sb.Append("         [IsRecurring], \n");
			sb.Append("         [Description], \n");
			sb.Append("         [BookingCode], \n");
			sb.Append("         [Busy], \n");
			sb.Append("         [Private], \n");
			sb.Append("         [Actor_ID], \n");
			sb.Append("         [RespEmployee_ID], \n");
			sb.Append("         [Resource_ID], \n");
			sb.Append("         [Start], \n");
			sb.Append("         [End], \n");
			sb.Append("         [Status], \n");
			sb.Append("         [SetToBeCalled], \n");
			sb.Append("         [Called], \n");
			sb.Append("         [AnnouncedDidNotTurnedUp], \n");
			sb.Append("         [PatientHasArrived], \n");
			sb.Append("         [BookingDuration_ID], \n");
			sb.Append("         [Meeting_ID], \n");
			sb.Append("         [OriginalBookingID], \n");
			sb.Append("         [Recall_GUID], \n");
			sb.Append("         [RecallBatch_GUID], \n");
			sb.Append("         [QuickCallSystem], \n");
			sb.Append("         [DeliveryMessageType], \n");
			sb.Append("         [OldBookingID], \n");
			sb.Append("         [OldActor_ID], \n");
			sb.Append("         [OldBusiness_ID], \n");
			sb.Append("         [OldRespEmployee_ID], \n");
			sb.Append("         [OldResource_ID] \n");
			sb.Append("  FROM   [BookingImport] \n");
			sb.Append("  WHERE  Actor_ID = 0 \n");
			sb.Append(" \n");
			// The delete runs after the copy so those rows are already in the log when they leave
			// BookingImport; swapping the two statements would log nothing. Rows with a NULL
			// Actor_ID match neither = 0 here nor <> 0 in the cursor, so they are not logged,
			// deleted or imported.
			sb.Append("  DELETE FROM BookingImport \n");
			sb.Append("  WHERE  Actor_ID = 0 \n");
			sb.Append(" \n");
			// The forward-only cursor reads each row with a non-zero Actor_ID once, in a single
			// pass.
			sb.Append("  DECLARE c CURSOR FORWARD_ONLY FOR \n");
			sb.Append("    SELECT [Actor_ID], \n");
			sb.Append("           [Business_ID], \n");
			sb.Append("           [RegDate], \n");
			sb.Append("           [RevDate], \n");
			sb.Append("           [Duration], \n");
			sb.Append("           [AllDayEvent], \n");
			sb.Append("           [IsRecurring], \n");
			sb.Append("           [Description], \n");
			sb.Append("           [BookingCode], \n");
			sb.Append("           [Busy], \n");
			sb.Append("           [Private], \n");
			sb.Append("           [RespEmployee_ID], \n");
			sb.Append("           [Resource_ID], \n");
			sb.Append("           [Start], \n");
			sb.Append("           [End], \n");
			sb.Append("           [SetToBeCalled], \n");
			sb.Append("           [Called], \n");
			sb.Append("           [AnnouncedDidNotTurnedUp], \n");
			sb.Append("           [Status], \n");
			sb.Append("           [PatientHasArrived], \n");
			sb.Append("           [DeliveryMessageType], \n");
			sb.Append("           [BookingCategory_GUID] \n");
			sb.Append("    FROM   BookingImport \n");
			sb.Append("    WHERE  Actor_ID <> 0 \n");
			sb.Append(" \n");
			sb.Append("  OPEN c \n");
			sb.Append(" \n");
			// FETCH assigns columns by position, so this variable list must follow the cursor's
			// SELECT list exactly, and so must the FETCH at the end of the loop. Swapping @RegDate
			// and @RevDate, both SMALLDATETIME, would store the dates crossed without any error.
			sb.Append("  FETCH c INTO @Actor_ID, @Business_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private, @RespEmployee_ID, @Resource_ID, @Start, @End, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @Status, @PatientHasArrived, @DeliveryMessageType, @BookingCategory_GUID \n");
			sb.Append(" \n");
			// With one FETCH before the loop and one at its end, @@FETCH_STATUS = 0 means a row
			// was just read. When the rows run out it turns non-zero and the loop stops, so an
			// empty set inserts nothing.
			sb.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
			sb.Append("    BEGIN \n");
			// Each imported row becomes three linked records: a BaseBookingObject with the general
			// booking fields, a BookingObject under the same ID with patient, employee, resource
			// and time, and one Period.
			sb.Append("        INSERT INTO BaseBookingObject \n");
			sb.Append("                    (Business_ID, \n");
			sb.Append("                     RegDate, \n");
			sb.Append("                     RevDate, \n");
			sb.Append("                     Duration, \n");
			sb.Append("                     AllDayEvent, \n");
			sb.Append("                     IsRecurring, \n");
			sb.Append("                     [Description], \n");
			sb.Append("                     BookingCode, \n");
			sb.Append("                     Busy, \n");
			sb.Append("                     Private, \n");
			sb.Append("                     BookingCategory_GUID) \n");
			sb.Append("        VALUES      (@Business_ID, \n");
			sb.Append("                     @RegDate, \n");
			sb.Append("                     @RevDate, \n");
			sb.Append("                     @Duration, \n");
			sb.Append("                     @AllDayEvent, \n");
			sb.Append("                     @IsRecurring, \n");
			sb.Append("                     @Description, \n");
			sb.Append("                     @BookingCode, \n");
			sb.Append("                     @Busy, \n");
			sb.Append("                     @Private, \n");
			sb.Append("                     @BookingCategory_GUID) \n");
			sb.Append(" \n");
			// @@IDENTITY holds the identity value generated by the BaseBookingObject insert just
			// above. It is read at once, before the next insert can change it, and becomes
			// BookingID and Booking_ID below.
			sb.Append("        SET @ID = @@IDENTITY \n");
			sb.Append(" \n");
			sb.Append("        INSERT INTO BookingObject \n");
			sb.Append("                    (BookingID, \n");
			sb.Append("                     Actor_ID, \n");
			sb.Append("                     RespEmployee_ID, \n");
			sb.Append("                     Resource_ID, \n");
			sb.Append("                     [Start], \n");
			sb.Append("                     [End], \n");
			sb.Append("                     Status, \n");
			sb.Append("                     SetToBeCalled, \n");
			sb.Append("                     Called, \n");
			sb.Append("                     AnnouncedDidNotTurnedUp, \n");
			sb.Append("                     PatientHasArrived, \n");
			sb.Append("                     DeliveryMessageType) \n");
			sb.Append("        VALUES      (@ID, \n");
			sb.Append("                     @Actor_ID, \n");
			sb.Append("                     @RespEmployee_ID, \n");
			sb.Append("                     @Resource_ID, \n");
			sb.Append("                     @Start, \n");
			sb.Append("                     @End, \n");
			sb.Append("                     @Status, \n");
			sb.Append("                     @SetToBeCalled, \n");
			sb.Append("                     @Called, \n");
			sb.Append("                     @AnnouncedDidNotTurnedUp, \n");
			sb.Append("                     @PatientHasArrived, \n");
			sb.Append("                     @DeliveryMessageType) \n");
			sb.Append(" \n");
			// The period spans the booking's own Start, End and Duration, is assigned to the
			// booking's responsible employee, and has Pride fixed at 1.
			sb.Append("        INSERT INTO [Period] \n");
			sb.Append("                    ([Booking_ID], \n");
			sb.Append("                     [Employee_ID], \n");
			sb.Append("                     [PeriodStart], \n");
			sb.Append("                     [PeriodEnd], \n");
			sb.Append("                     [PeriodDuration], \n");
			sb.Append("                     [Pride]) \n");
			sb.Append("        VALUES      ( @ID, \n");
			sb.Append("                      @RespEmployee_ID, \n");
			sb.Append("                      @Start, \n");
			sb.Append("                      @End, \n");
			sb.Append("                      @Duration, \n");
			sb.Append("                      1 ) \n");
			sb.Append(" \n");
			// This second FETCH is the loop's only advance; without it the same row would be
			// inserted repeatedly and the loop would never end.
			sb.Append("        FETCH c INTO @Actor_ID, @Business_ID, @RegDate, @RevDate, @Duration, @AllDayEvent, @IsRecurring, @Description, @BookingCode, @Busy, @Private, @RespEmployee_ID, @Resource_ID, @Start, @End, @SetToBeCalled, @Called, @AnnouncedDidNotTurnedUp, @Status, @PatientHasArrived, @DeliveryMessageType, @BookingCategory_GUID \n");
			sb.Append("    END \n");
			sb.Append(" \n");
			// CLOSE releases the cursor's rows, and DEALLOCATE frees the name c so a later run of
			// the procedure can declare c again.
			sb.Append("  CLOSE c \n");
			sb.Append(" \n");
			sb.Append("  DEALLOCATE c ");
			// The built string is stored on the SP and returned; nothing here executes it.
			insertbookingimport.CommandLine = sb.ToString();
			return insertbookingimport;
		}
    }
}
