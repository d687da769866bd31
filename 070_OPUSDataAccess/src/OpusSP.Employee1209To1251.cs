/*
 * Builds, as plain text, the CREATE PROCEDURE scripts for several revisions of four SQL Server
 * stored procedures. One procedure cuts work periods down to the resource time blocks they
 * overlap; the others insert an employee, select an employee by ID and list all employees. Each
 * method carries an OpusDB attribute and creates an SP with the procedure name and two
 * version/build pairs. It then fills the shared _commandLine field line by line and copies the
 * text into sp.CommandLine before returning the SP. Because every method clears and reuses that
 * one field, one method must finish before another starts on the same OpusSP instance. Where a
 * procedure has several revisions here, each starts at the build number where the previous one
 * ends, e.g. InsertEmployee 1195→1220, then 1220→1251.
 */
using System;

using OPUS.Main;

namespace OPUS.DataAccess {
    internal partial class OpusSP
    {
        #region Stored Procedures

        /// <summary>
        /// Builds the SelectEmptyWorkingHour script. The procedure reads #EmptyBlocksResource and
        /// inserts into #EmptyBlocksWorkingHour but creates neither table, so the caller's
        /// connection must create both temporary tables before executing it. Its output is left in
        /// #EmptyBlocksWorkingHour rather than returned as a result set.
        /// </summary>
        [OpusDB("SelectEmptyWorkingHour", 2296, OpusAppVer.Opus60, 1162, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1209)]

        public SP SelectEmptyWorkingHour1209()
        {
            SP sp = new SP("SelectEmptyWorkingHour", OpusAppVer.Opus60, 1162, "", OpusAppVer.Opus60, 1209);
            // _commandLine is shared by every method in this class, so it is cleared first to keep
            // the previously built script out of this one.
            _commandLine = "";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.SelectEmptyWorkingHour\n";
            _commandLine += "@StartDate smalldatetime,\n";
            _commandLine += "@EndDate smalldatetime,\n";
            // @Employee_ID is a list string split by dbo.GetArrayList, and @_employeeID is a flag.
            // With 1, only the listed employees are taken; with 0, every employee is taken; any
            // other value, e.g. 2, makes both OR branches false, so no work period matches.
            _commandLine += "@Employee_ID varchar(500),\n";
            _commandLine += "@_employeeID int,\n";
            _commandLine += "@AcceptRecall bit\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "--CREATE TABLE #EmptyBlocks (Employee_ID int, Resource_ID int, PeriodStart datetime, PeriodEnd datetime, Pride smallint)\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // With @AcceptRecall = 1, only periods whose AcceptRecall is 1 are scanned. With 0 or
            // NULL, the else branch drops that filter and takes every STATUS = 1 period. Both
            // branches declare the cursor under the same name, and only one DECLARE runs.
            _commandLine += "if(@AcceptRecall = 1)\n";
            _commandLine += "BEGIN\n";
            // SCROLL is required because the loop below reopens this cursor for each resource
            // block and reads it with FETCH FIRST.
            _commandLine += "DECLARE _cursorEmployee SCROLL CURSOR FOR\n";
            _commandLine += "\n";
            // Each half of the UNION matches by start or by end inside the inclusive
            // @StartDate–@EndDate range, and UNION removes rows found by both halves. A period
            // that starts before @StartDate and ends after @EndDate is matched by neither half.
            // Both halves keep only resources present in #EmptyBlocksResource.
            _commandLine += "Select Employee_ID, Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from WorkPeriod\n";
            _commandLine += "WHERE PeriodStart Between @StartDate and @EndDate AND STATUS = 1 AND AcceptRecall = @AcceptRecall\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "AND Resource_ID IN (SELECT Resource_ID FROM #EmptyBlocksResource)\n";
            _commandLine += "\n";
            _commandLine += "UNION\n";
            _commandLine += "\n";
            _commandLine += "Select Employee_ID, Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from WorkPeriod\n";
            _commandLine += "WHERE PeriodEnd Between @StartDate and @EndDate AND STATUS = 1 AND AcceptRecall = @AcceptRecall\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "AND Resource_ID IN (SELECT Resource_ID FROM #EmptyBlocksResource)\n";
            _commandLine += "\n";
            // Sorting groups each resource's periods together, but the loop below still walks the
            // whole set for every block and filters by resource itself.
            _commandLine += "ORDER BY Resource_ID, Employee_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            _commandLine += "\n";
            _commandLine += "BEGIN\n";
            _commandLine += "DECLARE _cursorEmployee SCROLL CURSOR FOR\n";
            _commandLine += "Select Employee_ID, Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from WorkPeriod\n";
            _commandLine += "WHERE PeriodStart Between @StartDate and @EndDate AND STATUS = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "AND Resource_ID IN (SELECT Resource_ID FROM #EmptyBlocksResource)\n";
            _commandLine += "\n";
            _commandLine += "UNION\n";
            _commandLine += "\n";
            _commandLine += "Select Employee_ID, Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from WorkPeriod\n";
            _commandLine += "WHERE PeriodEnd Between @StartDate and @EndDate AND STATUS = 1\n";
            _commandLine += "AND ((Employee_ID IN (SELECT * FROM dbo.GetArrayList(@Employee_ID)) AND @_employeeID = 1) OR @_employeeID = 0)\n";
            _commandLine += "AND Resource_ID IN (SELECT Resource_ID FROM #EmptyBlocksResource)\n";
            _commandLine += "\n";
            _commandLine += "ORDER BY Resource_ID, Employee_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Each row of #EmptyBlocksResource is one time block of one resource; this cursor
            // drives the outer loop.
            _commandLine += "DECLARE _cursorResource CURSOR FOR\n";
            _commandLine += "\n";
            _commandLine += "Select Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "from #EmptyBlocksResource\n";
            _commandLine += "ORDER BY Resource_ID, PeriodStart, PeriodEnd\n";
            _commandLine += "\n";
            _commandLine += "--Variabler för aktuell datarow\n";
            // Holders for the current row of _cursorEmployee and _cursorResource; @TempStart and
            // @TempEnd receive the clipped interval that gets inserted.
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
            _commandLine += "\tOPEN _cursorResource\n";
            _commandLine += "\t--OPEN _cursorEmployee\n";
            // Priming fetch. If #EmptyBlocksResource is empty, the IF skips the whole loop and
            // nothing is inserted, but _cursorEmployee is still deallocated at the end.
            _commandLine += "\tFETCH NEXT FROM _cursorResource INTO @CursorRResourceID, @CursorRStart, @CursorREnd\n";
            _commandLine += "\tif(@@FETCH_STATUS = 0)\n";
            _commandLine += "\tBEGIN\t\n";
            _commandLine += "\tWHILE (@@FETCH_STATUS = 0)\n";
            _commandLine += "\tBEGIN\n";
            // The employee cursor is opened and scanned in full once per resource block, then
            // closed, so the work grows with blocks times work periods.
            _commandLine += "\t\tOPEN _cursorEmployee\n";
            _commandLine += "\t\tFETCH FIRST FROM _cursorEmployee INTO @CursorEEmployeeID, @CursorEResourceID, @CursorEStart, @CursorEEnd\n";
            _commandLine += "\t\tif(@@FETCH_STATUS = 0)\n";
            _commandLine += "\t\tBEGIN\t\n";
            _commandLine += "\t\tWHILE (@@FETCH_STATUS = 0 )\n";
            _commandLine += "\t\tBEGIN\n";
            // Only periods on the block's own resource are compared; periods on other resources
            // are read and skipped.
            _commandLine += "\t\t\tif(@CursorEResourceID = @CursorRResourceID)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\t--print @CursorRStart\n";
            _commandLine += "\t--print @CursorREnd\n";
            _commandLine += "\t--print  DATEDIFF(n, @CursorRStart, @CursorREnd)\n";
            _commandLine += "\t\t\t--Start i intevallet för resurs eller end i intervallet för resurs\n";
            _commandLine += "\t\t\t--if ((DATEDIFF(n, @CursorRStart, @CursorREnd) > 0) )\n";
            _commandLine += "\t\t\t--BEGIN\n";
            // A work period counts when its start falls in the block [RStart, REnd) or its end
            // falls in (RStart, REnd], measured in whole minutes. Example: block 08:00–12:00, work
            // 11:00–13:00 qualifies by its start. A work period that starts before the block and
            // ends after it covers the block and is also inserted.
            _commandLine += "\t\t\tif ((DATEDIFF(n, @CursorEStart, @CursorRStart) <= 0) AND DATEDIFF(n, @CursorEStart, @CursorREnd) > 0) OR (DATEDIFF(n, @CursorEEnd, @CursorRStart) < 0 AND  DATEDIFF(n, @CursorEEnd, @CursorREnd) >= 0) OR (DATEDIFF(n, @CursorEStart, @CursorRStart) > 0 AND DATEDIFF(n, @CursorEEnd, @CursorREnd) < 0)\n";
            _commandLine += "\t\t\tBEGIN\n";
            _commandLine += "\t\t\t\t--INSERT INTO #EmptyBlocksWorkingHour (Resource_ID, Employee_ID, PeriodStart, PeriodEnd) VALUES(1, @CursorEEmployeeID, @CursorEStart, @CursorEEnd)\n";
            // The stored interval is the overlap: the later of the two starts and the earlier of
            // the two ends. Example: block 08:00–12:00, work 11:00–13:00. DATEDIFF(mi, 08:00,
            // 11:00) = 180 keeps the work start 11:00, and DATEDIFF(mi, 12:00, 13:00) = 60 > 0
            // takes the block end 12:00, so 11:00–12:00 is inserted. A period spanning several
            // blocks of its resource is inserted once per block, clipped to each.
            _commandLine += "\t\t\t\tif DATEDIFF(mi, @CursorRStart, @CursorEStart) < 0\n";
            _commandLine += "\t\t\t\t\tSET @TempStart = @CursorRStart\n";
            _commandLine += "\t\t\t\telse\n";
            _commandLine += "\t\t\t\t\tSET @TempStart = @CursorEStart\n";
            _commandLine += "\t\t\t\tif DATEDIFF(mi, @CursorREnd, @CursorEEnd) > 0\n";
            _commandLine += "\t\t\t\t\tSET @TempEnd = @CursorREnd\n";
            _commandLine += "\t\t\t\telse\n";
            _commandLine += "\t\t\t\t\tSET @TempEnd = @CursorEEnd\n";
            _commandLine += "\t\t\t\t\n";
            // Resource_ID comes from the work period; the check above guarantees it equals the
            // block's resource.
            _commandLine += "\t\t\t\tINSERT INTO #EmptyBlocksWorkingHour (Resource_ID, Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorEResourceID, @CursorEEmployeeID, @TempStart, @TempEnd)\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\tEND\n";
            _commandLine += "\t\t\t--END\n";
            _commandLine += "\t\t\tFETCH NEXT FROM _cursorEmployee INTO @CursorEEmployeeID, @CursorEResourceID, @CursorEStart, @CursorEEnd\n";
            _commandLine += "\t\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
            _commandLine += "\t\tEND\t\n";
            // Closing without deallocating lets the same declaration be reopened for the next
            // block.
            _commandLine += "\t\tCLOSE _cursorEmployee\n";
            _commandLine += "\t\t--DEALLOCATE _cursorEmployee\n";
            _commandLine += "\n";
            _commandLine += "\t--INSERT INTO #EmptyBlocksWorkingHour (Resource_ID, Employee_ID, PeriodStart, PeriodEnd) VALUES(@CursorRResourceID, null, @CursorRStart, @CursorREnd)\n";
            // The next block is fetched only after the full employee scan, so every block is
            // compared with every selected work period.
            _commandLine += "\tFETCH NEXT FROM _cursorResource INTO @CursorRResourceID, @CursorRStart, @CursorREnd\n";
            _commandLine += "\tEND  /* While end (@@FETCH_STATUS = 0)  */\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t--CLOSE _cursorEmployee\n";
            // Deallocated once after all blocks. It was declared by whichever IF branch ran, so it
            // exists even if it was never opened.
            _commandLine += "\tDEALLOCATE _cursorEmployee\n";
            _commandLine += "\tCLOSE _cursorResource\n";
            _commandLine += "\tDEALLOCATE _cursorResource\n";

            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Builds the InsertEmployee script with build numbers 1195 and 1220. The procedure creates
        /// one employee across MainActor, EmployeeActor and optional Address and Phone rows, then
        /// returns the new employee through SelectEmployeeByID, which must exist when this
        /// procedure is executed.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 1195, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1220)]

        public SP InsertEmployee1220()
        {
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus60, 1195, "", OpusAppVer.Opus60, 1220);
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(5),\n";
            // @RegDate and @RevDate are the only parameters with defaults; every other parameter
            // must be passed in the call.
            _commandLine += "\t@RegDate smalldatetime = null,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\n";
            _commandLine += "\t@ActiveLicense bit,\n";
            _commandLine += "\t@Colour int,\n";
            _commandLine += "\t@Pride1Emp_ID int,\n";
            _commandLine += "\t@Pride2Emp_ID int,\n";
            _commandLine += "\t@RecallMinutes int,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@AccountType smallint,\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Profession varchar(50),\n";
            _commandLine += "\t@Email varchar(50),\n";
            _commandLine += "\t@CompanyName varchar(50),\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@ProviderID VarChar(20)\n";
            _commandLine += ")\n";
            // NOCOUNT is OFF, so each insert sends a row-count message ahead of the employee
            // result set.
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            // A NULL date becomes the current server time; smalldatetime keeps it only to the
            // minute.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // Every insert and the final select run in one transaction. XACT_ABORT is ON, so a
            // failing insert rolls back the whole transaction.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // ActorType -10 and CreationType 1 are fixed for every row this procedure creates.
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo);\n";
            // @@Identity gives the identity value just generated by the MainActor insert, and that
            // value keys the EmployeeActor, Address and Phone rows below.
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, PrescriptionID, ProviderID)\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @PrescriptionID, @ProviderID);\n";
            _commandLine += "\n";
            // An address row is written when any of Address1, PostalCode or City is non-null;
            // Address2, MunicipalityCode or AddressDiffer alone produce no row. An empty string is
            // not NULL and so still counts as a value.
            _commandLine += "\tif (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Each non-null number becomes one Phone row with priority 1 and its PhoneType_ID:
            // Work 1, Home 2, Fax 3, Mobile 4. An empty string still creates a row.
            _commandLine += "\tif (@Home is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Work is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Fax is not null ) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Mobile is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Runs inside the transaction, so the returned row shows the inserts above, and an
            // error raised here also rolls them back.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }


        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 1220, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1251)]

        public SP InsertEmployee1251()
        {
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus60, 1220, "", OpusAppVer.Opus60, 1251);
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(5),\n";
            _commandLine += "\t@RegDate smalldatetime = null,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\n";
            _commandLine += "\t@ActiveLicense bit,\n";
            _commandLine += "\t@Colour int,\n";
            _commandLine += "\t@Pride1Emp_ID int,\n";
            _commandLine += "\t@Pride2Emp_ID int,\n";
            _commandLine += "\t@RecallMinutes int,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@AccountType smallint,\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Profession varchar(50),\n";
            _commandLine += "\t@Email varchar(50),\n";
            _commandLine += "\t@CompanyName varchar(50),\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@ProviderID VarChar(20),\n";
            // tinyint holds 0–255. The parameter has no default, so a call without it fails.
            _commandLine += "\t@MaxRecEachDay tinyint\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo);\n";
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            // MaxRecEachDay sits between RecallMinutes and PrescriptionID in both the column list
            // and VALUES; the two lists must stay in the same order.
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, PrescriptionID, ProviderID)\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @PrescriptionID, @ProviderID);\n";
            _commandLine += "\n";
            _commandLine += "\tif (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tif (@Home is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Work is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Fax is not null ) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Mobile is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // SelectEmployeeByID1236 and SelectEmployeeByID1251 return MaxRecEachDay;
            // SelectEmployeeByID1220 does not.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Builds the SelectEmployeeByID script, which reads one employee from Employee by ActorID.
        /// An ID with no match yields an empty result set rather than an error.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1150, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1220)]

        public SP SelectEmployeeByID1220()
        {
            SP sp = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1150, "", OpusAppVer.Opus60, 1220);
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            // EmployeeNo is left-padded to three characters: 7 gives '007'. Values over 999 keep
            // only the last three digits, so 1234 gives '234'. A NULL EmployeeNo gives NULL under
            // the default CONCAT_NULL_YIELDS_NULL setting.
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID, PrescriptionID, \n";
            // CHECKSUM covers only these six columns, so edits to any other column leave it
            // unchanged. It follows column collation, so it can differ from the BINARY_CHECKSUM
            // that SelectEmployeeList returns for the same row.
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Differs from SelectEmployeeByID1220 only by also returning MaxRecEachDay after
        /// RecallMinutes; its build numbers start at 1220, where that revision's end.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1220, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1236)]

        public SP SelectEmployeeByID1236()
        {
            SP sp = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1220, "", OpusAppVer.Opus60, 1236);
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID, PrescriptionID, \n";
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Same as SelectEmployeeByID1236 except that the EmployeeID column is no longer returned,
        /// so readers of this result set must not look it up by that name.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1236, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1251)]

        public SP SelectEmployeeByID1251()
        {
            SP sp = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1236, "", OpusAppVer.Opus60, 1251);
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, \n";
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Builds the SelectEmployeeList script, which returns every row of Employee with no filter
        /// and no ORDER BY, so row order is not fixed. Unlike SelectEmployeeByID, it does not
        /// return Specialist.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 1150, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1220)]

        public SP SelectEmployeeList1220()
        {
            SP sp = new SP("SelectEmployeeList", OpusAppVer.Opus60, 1150, "", OpusAppVer.Opus60, 1220);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            // NOCOUNT ON suppresses the row-count message, which SelectEmployeeByID does not do.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, \n";
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            _commandLine += " DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID, PrescriptionID, \n";
            // BINARY_CHECKSUM works on the raw bytes, so a change only in letter case alters it,
            // whereas CHECKSUM under a case-insensitive collation may not change.
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        #endregion

    }

}
