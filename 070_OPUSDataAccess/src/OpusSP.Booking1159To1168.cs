/*
 * Builds the T-SQL text of five stored procedures as strings, and wraps each one in an SP object
 * with the procedure name and the numbering values that also appear in the method's OpusDB
 * attribute. Each method clears the instance field _commandLine, appends the CREATE PROCEDURE
 * script one line at a time with explicit "\n" separators, copies the text to SP.CommandLine and
 * returns the SP; none of the SQL runs here. Because _commandLine is shared instance state rather
 * than a local, two of these methods running at once on the same OpusSP object would mix their
 * text. The scripts return one booking with optional related tables, lookup lists for staff and
 * organisation controls, and planner data; they also clip work periods to resource blocks, and
 * report free blocks and resource bookings for a time range.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The attribute gives the same procedure name and the same 1146 and 1159 values that are
        /// passed to the SP constructor below, so a change to one should be mirrored in the other.
        /// </summary>
        [OpusDB("SelectBookingDynamicByID", 1780, OpusAppVer.Opus60, 1146, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1159)]
        public SP SelectBookingDynamicByID1159()
        {
            SP _SP = new SP("SelectBookingDynamicByID",
                OpusAppVer.Opus60,
                1146,
                "",
                OpusAppVer.Opus60,
                1159);

            // Clearing the shared field first keeps text left over from a previous builder call
            // out of this script.
            _commandLine = "";
            // The script uses CREATE rather than ALTER, so SQL Server accepts it only where
            // dbo.SelectBookingDynamicByID does not exist yet.
            _commandLine += " CREATE PROCEDURE dbo.SelectBookingDynamicByID\n";
            // Every flag below defaults to 0, so a call that passes only @BookingID gets back just
            // the booking result set.
            _commandLine += "@BookingID int,\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0,\n";
            _commandLine += "@Patient bit = 0,\n";
            _commandLine += "@User	bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0,\n";
            _commandLine += "@SMS bit = 0\n";
            _commandLine += "AS \n";

            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Booking		always \n";
            _commandLine += "Table	Period		optional\n";
            _commandLine += "Table	Resource	optional\n";
            _commandLine += "Table 	Employee	optional\n";
            _commandLine += "Table 	Patient	optional\n";
            _commandLine += "Table	User		optional\n";
            _commandLine += "Table 	Treatment	optional\n";
            _commandLine += "Table	BookingHistory	optional\n";
            _commandLine += "*/ \n";
            // NOCOUNT stops the "rows affected" messages, so a client that reads several result
            // sets in turn sees only the SELECT results.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // The nested procedure always supplies the first result set, and its columns are
            // defined by SelectBookingByID.
            _commandLine += "Exec SelectBookingByID @BookingID\n";
            _commandLine += "\n";
            // Each flag set to 1 adds result sets in the order written, so their positions shift.
            // For example, with @Period = 0 and @Resource = 1 the resource table is the second
            // result set, so readers must map tables according to the flags they passed.
            _commandLine += "if (@Period  = 1)	\n";
            _commandLine += "	SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeActor.Colour, Booking.TS_Booking\n";
            // The LEFT JOIN keeps periods whose Employee_ID has no EmployeeActor row, and returns
            // Colour as NULL for them.
            _commandLine += "	FROM (Period INNER JOIN Booking ON BookingID = Booking_ID) LEFT JOIN EmployeeActor ON EmployeeActor.ActorID = Period.Employee_ID\n";
            _commandLine += "	WHERE Booking_ID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@Resource  = 1)	\n";
            _commandLine += "	SELECT BookingID,  ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description]\n";
            // The inner join returns an empty result set when the booking has no matching
            // resource, but the result set is still emitted.
            _commandLine += "	FROM Resource INNER JOIN Booking ON ResourceID = Resource_ID\n";
            _commandLine += "	WHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@Employee  = 1)	\n";
            // RIGHT keeps the last three characters, so EmployeeNo 7 gives '0007' and then '007',
            // and 1234 gives '0001234' and then '234'. Under default concatenation settings a NULL
            // number gives NULL.
            _commandLine += "	SELECT BookingID,  ActorID, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo\n";
            // The LEFT JOIN still yields one row for a booking that has no responsible employee,
            // with NULL ActorID and EmployeeNo.
            _commandLine += "	FROM Booking  LEFT JOIN Employee ON ActorID = RespEmployee_ID\n";
            _commandLine += "	WHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@Patient  = 1)	\n";
            _commandLine += "	SELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, DisplayedPersonalNo, PersonalNo, DisplayedName\n";
            // Both inner joins must match, so a row appears only when the booking's Actor_ID is
            // present in both MainActor and CustomerActor.
            _commandLine += "	FROM MainActor MA INNER JOIN CustomerActor CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON MA.ActorID = Actor_ID\n";
            _commandLine += "	WHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@User  = 1)	\n";
            _commandLine += "	SELECT BookingID,  UserID, ShortName\n";
            // USER is a reserved word in T-SQL, which is why the table name must stay bracketed.
            _commandLine += "	FROM [User] INNER JOIN Booking ON UserID = RegByUser_ID\n";
            _commandLine += "	WHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            // BEGIN/END groups two SELECTs under one flag, so @Treatment = 1 adds two result sets
            // rather than one.
            _commandLine += "if (@Treatment = 1)	\n";
            _commandLine += "BEGIN\n";
            // If Treatment.Name is an empty string, the first 20 characters of Text are used
            // instead, with a NULL Text becoming 20 spaces; for example, Text 'Filling of upper
            // molar tooth' gives 'Filling of upper mol'. A NULL Name does not match WHEN '' and so
            // comes through as NULL.
            _commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID\n";
            _commandLine += "	FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            // These inner joins drop any treatment link whose code has no ItemCode row with the
            // same ID or no ItemCodeGroup row.
            _commandLine += "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "	WHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "	\n";
            // This Journal result set is inside the same BEGIN/END, so it is returned only when
            // @Treatment is 1.
            _commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "	FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
            // Only links whose DentalRecord_ID matches a Journal row appear here, so links with a
            // NULL DentalRecord_ID are left out of this second set.
            _commandLine += "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            _commandLine += "	WHERE BookingID = @BookingID \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The join is on NewBooking_ID, so these are the history rows in which this booking is
            // the new booking.
            _commandLine += "if (@BookingHistory = 1)	\n";
            // BookingHistory.* makes the column list follow the table definition, so adding a
            // column to the table changes this result set.
            _commandLine += "	SELECT BookingHistory.*, BookingID\n";
            _commandLine += "	FROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID \n";
            _commandLine += "	WHERE BookingID = @BookingID	\n";
            _commandLine += "		\n";
            _commandLine += "			\n";
            _commandLine += "if (@SMS = 1)	\n";
            _commandLine += "   SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status \n";
            // SMS rows are reached through the lnkBookingSMS link table, one row for each link to
            // this booking.
            _commandLine += "	FROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  \n";
            _commandLine += "	INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n";
            _commandLine += "	WHERE BookingID = @BookingID	\n";
            _commandLine += "\n";
            // RETURN without a value returns status 0 to the caller.
            _commandLine += "RETURN\n";

            // CommandLine is assigned only after the whole script is built, so the returned SP
            // carries the complete text.
            _SP.CommandLine = _commandLine;
            return _SP;

        }

        [OpusDB("SelectMainDataControlFiller", 560, OpusAppVer.Opus60, 1144, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1159)]
        public SP SelectMainDataControlFiller1159()
        {
            SP _SP = new SP("SelectMainDataControlFiller",
                OpusAppVer.Opus60,
                1144,
                "",
                OpusAppVer.Opus60,
                1159);

            // Resets the shared field before this script is built.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
            // @Quitted has no default, so every call must supply it; it is the prefix placed in
            // front of the names of employees whose RegQuitted is set.
            _commandLine += "@Quitted varchar(50)\n";
            _commandLine += "AS \n";

            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table    Office \n";
            _commandLine += "Table    Business \n";
            _commandLine += "Table    Employee \n";
            _commandLine += "Table    OfficeEmployee \n";
            _commandLine += "Table 	BusinessEmployee \n";
            _commandLine += "Table 	Team \n";
            _commandLine += "Table	Enterprise\n";
            _commandLine += "Table	EnterpriseBusiness\n";
            _commandLine += "Table	TeamEmployee\n";
            _commandLine += "Table	User\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // All ten result sets are always returned, unfiltered, in the order listed in the
            // header comment, so consumers can address them by fixed position.
            _commandLine += "	SELECT OfficeID, OfficeName  \n";
            _commandLine += "	FROM Office \n";
            _commandLine += "	ORDER BY OfficeName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT ActorID, CompanyName, BusinessLicenseID, Active, ActiveLicense  \n";
            _commandLine += "	FROM Business  \n";
            _commandLine += "	ORDER BY CompanyName \n";
            _commandLine += "\n";
            // ISNULL(x + ' ', '') drops a missing part together with its space. Title 'Dr',
            // FirstName 'A', LastName 'B' with RegQuitted NULL gives FullName 'Dr A B' and, for
            // EmployeeNo 7, DisplayedName '007 Dr A B'. When quitted, @Quitted is put in front and
            // the quit date is appended in mm/dd/yyyy form (style 101) with no separator.
            _commandLine += "	SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            _commandLine += "	FROM Employee  \n";
            // Active employees (RegQuitted NULL) sort first and quitted ones after; within each
            // group the sort is by DisplayedName, which for active rows begins with the padded
            // employee number.
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            // The LEFT JOIN returns an employee once for each office link, or once with a NULL
            // Office_ID when there is no link.
            _commandLine += "	FROM (Employee LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT Employee_ID,Business_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            // Link rows drive this set, so an employee appears once per business, and a link with
            // no matching Employee row has NULL name columns.
            _commandLine += "	FROM (lnkEmployeeBusiness LEFT JOIN Employee ON ActorID = Employee_ID) \n";
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT TeamID, TeamName  \n";
            _commandLine += "	FROM Team \n";
            _commandLine += "	ORDER BY TeamName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT ActorID, CompanyName  \n";
            _commandLine += "	FROM Enterprise \n";
            _commandLine += "	ORDER BY CompanyName \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Enterprises with no business still appear once, with NULL business columns, and
            // ascending ORDER BY on a NULL CompanyName puts those rows first in SQL Server.
            _commandLine += "	SELECT Enterprise.ActorID AS Enterprise_ID, Business.ActorID AS Business_ID, Business.CompanyName, BusinessLicenseID\n";
            _commandLine += "	FROM (Enterprise LEFT JOIN Business ON Enterprise.ActorID = Business.Enterprise_ID) \n";
            _commandLine += "	ORDER BY Business.CompanyName \n";
            _commandLine += "\n";
            // This set builds only DisplayedName, with the same quitted prefix and date suffix,
            // and it has no FullName or Title column.
            _commandLine += "	SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            _commandLine += "	FROM lnkTeamEmployee LEFT JOIN Employee ON Employee_ID = ActorID\n";
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            // Bracketed because USER is a reserved word; the result is every user ordered by
            // ShortName.
            _commandLine += "	SELECT UserID, ShortName\n";
            _commandLine += "	FROM [User]\n";
            _commandLine += "	ORDER BY ShortName \n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            // The SP is returned with the complete ten-result-set script as its CommandLine.
            _SP.CommandLine = _commandLine;
            return _SP;

        }


        [OpusDB("SelectPlannerDynamic", 1640, OpusAppVer.Opus60, 1122, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1159)]
        public SP SelectPlannerDynamic1159()
        {
            SP _SP = new SP("SelectPlannerDynamic",
                OpusAppVer.Opus60,
                0,
                "",
                OpusAppVer.Opus60,
                1159);

            // Resets the shared field before this script is built.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectPlannerDynamic\n";
            // Both flags default to 0, which leaves only the planner list from the nested
            // procedure.
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0\n";
            _commandLine += "AS \n";

            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Planner	 	Always \n";
            _commandLine += "Table 	Resource	Optional \n";
            _commandLine += "Table 	Employee	Optional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // SelectPlannerList always supplies the first result set, and its columns are defined
            // by that procedure.
            _commandLine += "Exec SelectPlannerList \n";
            _commandLine += "\n";
            _commandLine += "if (@Resource  = 1)	\n";
            // Every Resource row appears, once for each matching lnkPlannerResource row, and
            // ascending ORDER BY Priority puts rows with a NULL Priority first.
            _commandLine += "	SELECT Planner_ID, Resource_ID, ResourceName, [Description],  Priority\n";
            _commandLine += "	FROM Resource LEFT JOIN lnkPlannerResource ON Resource_ID = ResourceID\n";
            _commandLine += "	ORDER BY Priority\n";
            _commandLine += "\n";
            _commandLine += "if (@Employee  = 1)	\n";
            // EmployeeSimple is read without any filter, and EmployeeNo is padded to its last
            // three characters, as in the other procedures.
            _commandLine += "	SELECT ActorID, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, DisplayedName\n";
            _commandLine += "	FROM EmployeeSimple\n";
            _commandLine += "	\n";
            _commandLine += "RETURN\n";

            // The SP is returned with the planner script as its CommandLine.
            _SP.CommandLine = _commandLine;
            return _SP;

        }

        [OpusDB("SelectEmptyWorkingHour", 2296, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1162)]
        public SP SelectEmptyWorkingHour1162()
        {
            SP _SP = new SP("SelectEmptyWorkingHour",
                OpusAppVer.Opus60,
                0,
                "",
                OpusAppVer.Opus60,
                1162);

            // Resets the shared field; the leading spaces on the next line do not affect how the
            // SQL parses.
            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.SelectEmptyWorkingHour\n";
            _commandLine += "@StartDate smalldatetime,\n";
            _commandLine += "@EndDate smalldatetime,\n";
            // @Employee_ID is a list that is split by dbo.GetArrayList. @_employeeID = 1 restricts
            // work periods to that list and 0 ignores it; any other value makes both branches of
            // the filter false, so no work periods match.
            _commandLine += "@Employee_ID varchar(500),\n";
            _commandLine += "@_employeeID int\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "--CREATE TABLE #EmptyBlocks (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "\n";
            // SCROLL is required because the inner loop uses FETCH FIRST to rewind this cursor for
            // each resource block, and a forward-only cursor rejects FETCH FIRST.
            _commandLine += "DECLARE _cursorEmployee SCROLL CURSOR FOR\n";
            _commandLine += "\n";
            // Each branch is inclusive at both ends because of BETWEEN. UNION removes the
            // duplicate when a period both starts and ends inside the window, and a period that
            // starts before @StartDate and ends after @EndDate is caught by neither branch.
            _commandLine += "Select Employee_ID, Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from WorkPeriod\n";
            _commandLine += "WHERE PeriodStart Between @StartDate and @EndDate AND STATUS = 1 AND AcceptRecall = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            // The procedure neither creates nor drops #EmptyBlocksResource or
            // #EmptyBlocksWorkingHour. Both must already exist in the calling session, because the
            // cursors read the first table and the loop writes to the second.
            _commandLine += "AND Resource_ID IN (SELECT Resource_ID FROM #EmptyBlocksResource)\n";
            _commandLine += "\n";
            _commandLine += "UNION\n";
            _commandLine += "\n";
            _commandLine += "Select Employee_ID, Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from WorkPeriod\n";
            _commandLine += "WHERE PeriodEnd Between @StartDate and @EndDate AND STATUS = 1 AND AcceptRecall = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "AND Resource_ID IN (SELECT Resource_ID FROM #EmptyBlocksResource)\n";
            _commandLine += "\n";
            // The ordering groups the work periods by resource, so the inner loop scans them in
            // the same resource order as the blocks.
            _commandLine += "ORDER BY Resource_ID, Employee_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The outer cursor walks the resource blocks once, ordered by resource and then by
            // time.
            _commandLine += "DECLARE _cursorResource CURSOR FOR\n";
            _commandLine += "\n";
            _commandLine += "Select Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from #EmptyBlocksResource\n";
            _commandLine += "ORDER BY Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för aktuell datarow\n";
            // The E variables hold the current work-period row and the R variables hold the
            // current resource-block row.
            _commandLine += "DECLARE @CursorEStart datetime\n";
            _commandLine += "DECLARE @CursorEEnd datetime\n";
            _commandLine += "DECLARE @CursorEEmployeeID int\n";
            _commandLine += "DECLARE @CursorEResourceID int\n";
            _commandLine += "DECLARE @CursorRStart datetime\n";
            _commandLine += "DECLARE @CursorREnd datetime\n";
            _commandLine += "DECLARE @CursorRResourceID int\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @TempStart datetime\n";
            _commandLine += "DECLARE @TempEnd datetime\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "	OPEN _cursorResource\n";
            _commandLine += "	--OPEN _cursorEmployee\n";
            _commandLine += "	FETCH NEXT FROM _cursorResource INTO @CursorRResourceID, @CursorRStart, @CursorREnd\n";
            // The guard skips both loops when #EmptyBlocksResource is empty.
            _commandLine += "	if(@@FETCH_STATUS = 0)\n";
            _commandLine += "	BEGIN	\n";
            _commandLine += "	WHILE (@@FETCH_STATUS = 0)\n";
            _commandLine += "	BEGIN\n";
            // The employee cursor is reopened for every resource block, which re-runs its query.
            // It can be opened again only because it is closed at the end of each pass.
            _commandLine += "		OPEN _cursorEmployee\n";
            _commandLine += "		FETCH FIRST FROM _cursorEmployee INTO @CursorEEmployeeID, @CursorEResourceID, @CursorEStart, @CursorEEnd\n";
            _commandLine += "		if(@@FETCH_STATUS = 0)\n";
            _commandLine += "		BEGIN	\n";
            _commandLine += "		WHILE (@@FETCH_STATUS = 0 )\n";
            _commandLine += "		BEGIN\n";
            // Only work periods on the same resource as the current block are compared with it.
            _commandLine += "			if(@CursorEResourceID = @CursorRResourceID)\n";
            _commandLine += "			BEGIN\n";
            _commandLine += "			\n";
            _commandLine += "	--print @CursorRStart\n";
            _commandLine += "	--print @CursorREnd\n";
            _commandLine += "	--print  DATEDIFF(n, @CursorRStart, @CursorREnd)\n";
            _commandLine += "			--Start i intevallet för resurs eller end i intervallet för resurs\n";
            _commandLine += "			--if ((DATEDIFF(n, @CursorRStart, @CursorREnd) > 0) )\n";
            _commandLine += "			--BEGIN\n";
            // A match needs the work period's start to fall in [RStart, REnd), its end to fall
            // in (RStart, REnd], or the work period to start before the block and end after it.
            _commandLine += "			if ((DATEDIFF(n, @CursorEStart, @CursorRStart) <= 0) AND DATEDIFF(n, @CursorEStart, @CursorREnd) > 0) OR (DATEDIFF(n, @CursorEEnd, @CursorRStart) < 0 AND  DATEDIFF(n, @CursorEEnd, @CursorREnd) >= 0) OR (DATEDIFF(n, @CursorEStart, @CursorRStart) > 0 AND DATEDIFF(n, @CursorEEnd, @CursorREnd) < 0)\n";
            _commandLine += "			BEGIN\n";
            _commandLine += "				--INSERT INTO #EmptyBlocksWorkingHour (Resource_ID, Employee_ID, PeriodStart, PeriodEnd) VALUES(1, @CursorEEmployeeID, @CursorEStart, @CursorEEnd)\n";
            // The inserted interval is the overlap: the later of the two starts and the earlier of
            // the two ends. For example, block 09:00–12:00 and work period 08:30–10:00 give
            // 09:00–10:00.
            _commandLine += "				if DATEDIFF(mi, @CursorRStart, @CursorEStart) < 0\n";
            _commandLine += "					SET @TempStart = @CursorRStart\n";
            _commandLine += "				else\n";
            _commandLine += "					SET @TempStart = @CursorEStart\n";
            _commandLine += "				if DATEDIFF(mi, @CursorREnd, @CursorEEnd) > 0\n";
            _commandLine += "					SET @TempEnd = @CursorREnd\n";
            _commandLine += "				else\n";
            _commandLine += "					SET @TempEnd = @CursorEEnd\n";
            _commandLine += "				\n";
            // The row is tagged with the work period's resource and employee, and one row is
            // written for each overlapping pair.
            _commandLine += "				INSERT INTO #EmptyBlocksWorkingHour (Resource_ID, Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorEResourceID, @CursorEEmployeeID, @TempStart, @TempEnd)\n";
            _commandLine += "			END\n";
            _commandLine += "			END\n";
            _commandLine += "			--END\n";
            // This fetch drives the inner WHILE; when it runs past the last row, @@FETCH_STATUS
            // becomes non-zero and the scan of this block ends.
            _commandLine += "			FETCH NEXT FROM _cursorEmployee INTO @CursorEEmployeeID, @CursorEResourceID, @CursorEStart, @CursorEEnd\n";
            _commandLine += "		END  /* While end (@@FETCH_STATUS = 0)  */\n";
            _commandLine += "		END	\n";
            _commandLine += "		CLOSE _cursorEmployee\n";
            _commandLine += "		--DEALLOCATE _cursorEmployee\n";
            _commandLine += "\n";
            _commandLine += "	--INSERT INTO #EmptyBlocksWorkingHour (Resource_ID, Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorRResourceID, null, @CursorRStart, @CursorREnd)\n";
            // @@FETCH_STATUS belongs to the connection and reflects the most recent fetch on any
            // cursor. This fetch must therefore be the last one before the outer WHILE test,
            // replacing the non-zero status left behind by the inner loop.
            _commandLine += "	FETCH NEXT FROM _cursorResource INTO @CursorRResourceID, @CursorRStart, @CursorREnd\n";
            _commandLine += "	END  /* While end (@@FETCH_STATUS = 0)  */\n";
            _commandLine += "	END\n";
            _commandLine += "	--CLOSE _cursorEmployee\n";
            // The employee cursor is already closed by the last pass, so it only needs to be
            // deallocated; after that the resource cursor is closed and freed.
            _commandLine += "	DEALLOCATE _cursorEmployee\n";
            _commandLine += "	CLOSE _cursorResource\n";
            _commandLine += "	DEALLOCATE _cursorResource\n";

            // The SP is returned with this script, which produces no result set and writes its
            // output only to the temp table.
            _SP.CommandLine = _commandLine;
            return _SP;

        }



        [OpusDB("SelectNoOfBookings", 2300, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1168)]
        public SP SelectNoOfBookings1168()
        {
            SP _SP = new SP("SelectNoOfBookings",
                OpusAppVer.Opus60,
                0,
                "",
                OpusAppVer.Opus60,
                1168);

            // Resets the shared field before this script is built.
            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.SelectNoOfBookings\n";
            _commandLine += "@GetFromDate smalldatetime,\n";
            _commandLine += "@GetToDate smalldatetime,\n";
            _commandLine += "@EmployeeID int,\n";
            _commandLine += "@ResourceID int,\n";
            // @BookingID is passed on as @ExcludeBookingID, and when it is above 0 it is also left
            // out of the resource count; 0 or a negative value counts every booking.
            _commandLine += "@BookingID int\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @EmployeeFreeBlocks int\n";
            _commandLine += "DECLARE @EntireBlockFree bit\n";
            _commandLine += "DECLARE @Resource int\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @End smalldatetime\n";
            _commandLine += "DECLARE @Start smalldatetime\n";
            _commandLine += "DECLARE @EID int\n";
            _commandLine += "\n";
            // INSERT ... EXEC maps columns by position, so this table must match the column order
            // returned by SelectAppointmentEmptyBlockList.
            _commandLine += "CREATE TABLE #EmptyBlocks (EmployeeID int, StartDate smalldatetime, EndDate smalldatetime)\n";
            _commandLine += "	insert #EmptyBlocks exec SelectAppointmentEmptyBlockList @SearchDuration = 1, @SearchForward = 1, @SearchFromDate = @GetFromDate, @SearchToDate = @GetToDate, @EmployeeID = @EmployeeID, @ExcludeBookingID = @BookingID, @CheckResource = 0\n";
            // STATIC makes @@CURSOR_ROWS return the full row count straight after OPEN; a dynamic
            // cursor would return -1 instead.
            _commandLine += "	DECLARE curEmptyBlocks CURSOR STATIC FOR\n";
            _commandLine += "	SELECT EmployeeID, StartDate, EndDate FROM #EmptyBlocks\n";
            _commandLine += "	OPEN curEmptyBlocks\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // The count of free blocks returned for the employee in the requested range is kept
            // and also returned as EmployeeFreeBlocks.
            _commandLine += "	SET @EmployeeFreeBlocks = (SELECT @@CURSOR_ROWS)\n";
            _commandLine += "	SET @EntireBlockFree = 0\n";
            _commandLine += "\n";
            // The flag starts at 1 only when at least one free block exists, so no free blocks
            // gives EntireBlockFree = 0.
            _commandLine += "	IF (@EmployeeFreeBlocks <> 0)\n";
            _commandLine += "		SET @EntireBlockFree = 1\n";
            _commandLine += "	FETCH NEXT FROM curEmptyBlocks INTO @EID, @Start, @End\n";
            _commandLine += "	WHILE @@FETCH_STATUS = 0\n";
            _commandLine += "	BEGIN\n";
            // Any block that does not exactly equal the requested range clears the flag. For
            // 10:00–10:30, a single block 10:00–10:30 leaves 1, while a block 10:00–10:15 gives 0.
            _commandLine += "		if(@EntireBlockFree = 1)\n";
            _commandLine += "		BEGIN\n";
            _commandLine += "			if(@Start <> @GetFromDate OR @End <> @GetToDate)	\n";
            _commandLine += "			BEGIN\n";
            _commandLine += "				SET @EntireBlockFree = 0\n";
            _commandLine += "			END\n";
            _commandLine += "		END\n";
            _commandLine += "   		FETCH NEXT FROM curEmptyBlocks INTO @EID, @Start, @End\n";
            _commandLine += "	END\n";
            _commandLine += "\n";
            _commandLine += "	CLOSE curEmptyBlocks\n";
            _commandLine += "	DEALLOCATE curEmptyBlocks\n";
            // The temp table is dropped only after the cursor over it has been closed and
            // deallocated.
            _commandLine += "DROP TABLE #EmptyBlocks\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The two branches differ only in leaving out @BookingID, which stops a booking being
            // counted against itself when it is being moved.
            _commandLine += "if(@BookingID > 0)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "	SET @Resource = \n";
            _commandLine += "	(SELECT Count(BookingID) AS Resource\n";
            _commandLine += "	FROM Booking\n";
            _commandLine += "	WHERE Resource_ID = @ResourceID\n";
            // A booking overlaps when it starts at or before the range and ends after its start,
            // or starts inside [from, to). For 10:00–11:00, bookings 09:30–10:15 and 10:45–11:30
            // count, while 09:00–10:00 and 11:00–12:00 do not. Only Status = 1 bookings count.
            _commandLine += "	AND ((Start <= @GetFromDate AND [End] > @GetFromDate)\n";
            _commandLine += "	OR (Start >= @GetFromDate AND Start < @GetToDate))\n";
            _commandLine += "	AND BookingID <> @BookingID AND Booking.Status = 1)	\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "ELSE\n";
            _commandLine += "\n";
            _commandLine += "BEGIN\n";
            _commandLine += "	SET @Resource = \n";
            _commandLine += "	(SELECT Count(BookingID) AS Resource\n";
            _commandLine += "	FROM Booking\n";
            _commandLine += "	WHERE Resource_ID = @ResourceID\n";
            _commandLine += "	AND ((Start <= @GetFromDate AND [End] > @GetFromDate)\n";
            _commandLine += "	OR (Start >= @GetFromDate AND Start < @GetToDate)) AND Booking.Status = 1)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // The caller gets a single row with three columns: free-block count, whole-range flag
            // and overlapping resource bookings.
            _commandLine += "SELECT @EmployeeFreeBlocks AS EmployeeFreeBlocks, @EntireBlockFree AS EntireBlockFree, @Resource As Resource\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            // The SP is returned with the complete script as its CommandLine.
            _SP.CommandLine = _commandLine;
            return _SP;

        }
    }
}
