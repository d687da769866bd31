/*
 * Builds successive CREATE PROCEDURE scripts for dbo.UpdateEmployee as plain text. There is one
 * method per build range, and each returns an SP object whose CommandLine holds the script. Each
 * method's OpusDB attribute and SP constructor carry the same numbers, and the ranges chain so
 * that each starts where the previous one ends: 2397 to 2433, 2433 to 2512, 2512 to 2600 and 2600
 * to 2724. Every script first checks the caller's timestamp against MainActor. It then updates
 * MainActor and EmployeeActor and updates or inserts the Address row inside one transaction, and
 * finally runs SelectEmployeeByID. Apart from whitespace, the methods differ only in the
 * IndependentPractitioner and NationalRegistryId parameters and columns, and in where _commandLine
 * lives: the class member in the first two methods, a local string in the last two.
 */
using System;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
	partial class OpusSP
	{
        /// <summary>
        /// Yields the script for the range that starts at build 2397 and ends at 2433; the same two
        /// version and build pairs appear again in the SP constructor below.
        /// </summary>
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 2397, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2433)]
        public SP UpdateEmployee2433()
        {
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus71, 2397, "", OpusAppVer.Opus71, 2433);

            // _commandLine is not declared in this method, so this assigns the class member.
            // Clearing it first matters because every line below appends with +=, and text left
            // from an earlier call would otherwise come before CREATE PROCEDURE.
            _commandLine = "";

            // The script uses CREATE rather than ALTER, so running it succeeds only when no
            // procedure named dbo.UpdateEmployee exists at that moment.
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo VarChar(20), \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(6), \n";
            _commandLine += "	@ActiveLicense bit,\n";
            // @RevDate is the only parameter in this script with a default; every other one has
            // none, so SQL Server rejects a call that omits any of them.
            _commandLine += "	@RevDate smalldatetime = null,\n";
            _commandLine += "	@Colour int,\n";
            _commandLine += "	@Pride1Emp_ID int,\n";
            _commandLine += "	@Pride2Emp_ID int,\n";
            _commandLine += "	@RecallMinutes int,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@AccountType smallint,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@ProviderID VarChar(20),\n";
            _commandLine += "	@MaxRecEachDay tinyint,\n";
            _commandLine += "	@AppDisplProvider bit,\n";
            _commandLine += "	@AppDisplDuration bit,\n";
            _commandLine += "	@Specialist int,\n";
            _commandLine += "	@ServicePermission bit,\n";
            _commandLine += "	@Country VarChar(2),\n";
            _commandLine += "	@EmailExtranet VarChar(300),\n";
            _commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
            _commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
            _commandLine += "	@WorkPeriodNoBusiness bit\n";
            // @HasDNumber is added with a leading comma, which is why the line above ends without
            // one; a parameter inserted between them needs its own comma placed to match.
            _commandLine += "	, @HasDNumber bit\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, the row counts of the UPDATE and INSERT statements are sent to the
            // client ahead of the result set that SelectEmployeeByID returns at the end.
            _commandLine += "	SET NOCOUNT OFF; \n";
            // A missing or null @RevDate becomes the server's current time. Being smalldatetime,
            // it is kept to the minute: 10:15:20 becomes 10:15 and 10:15:40 becomes 10:16.
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // The writes to MainActor, EmployeeActor and Address all happen between this BEGIN
            // TRAN and the Commit tran near the end, so they are committed as one unit.
            _commandLine += "	BEGIN TRAN\n";
            // The rows are updated only when both the ID and the timestamp the caller read still
            // match. With a stale timestamp, MainActor, EmployeeActor and Address keep their current values.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) BEGIN\n";
            // This UPDATE changes the MainActor row, and a SQL Server timestamp column changes
            // whenever its row does. A second call with the same @TS_Employee therefore no longer
            // matches.
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            // This fragment has no newline, so WHERE from the next fragment ends up on the same
            // script line; the trailing space and the tabs that follow keep @HasDNumber and WHERE
            // apart.
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // EmployeeActor is found by the same ActorID and has no timestamp test of its own; it
            // is written only because the MainActor test passed. Without an EmployeeActor row for
            // the ID, this UPDATE changes zero rows and raises no error.
            _commandLine += "		UPDATE    EmployeeActor\n";
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, BudgetedHourlyRevenue = @BudgetedHourlyRevenue \n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // Address is matched on Actor_ID, and this existence test chooses between updating the
            // stored address and creating a new one.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            // This updates every Address row with this Actor_ID, not just one by Priority, and
            // writes nulls over stored values where the address parameters are null.
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            // A row is inserted only when at least one of Address1, Address2, PostalCode or City
            // is not null. For example, only @City set inserts a row, while only @MunicipalityCode
            // or @AddressDiffer set inserts nothing.
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The new row always gets Priority 1 and carries MunicipalityCode and AddressDiffer
            // along with the four address fields.
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            // This END closes the block opened by the EXISTS test, so with a stale timestamp no
            // Address row is inserted either.
            _commandLine += "	END\n";
            _commandLine += "\n";
            // The commit runs on both paths, including when the timestamp test failed and nothing
            // was written.
            _commandLine += "	Commit tran\n";
            // SelectEmployeeByID runs after the commit whether or not the update took place. The
            // caller gets the row as stored: with its new timestamp after a successful update, or
            // unchanged after a stale one.
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";


            // The finished text is stored on the returned object; this method does not send it to
            // a database.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Yields the script for builds 2433 to 2512, beginning where UpdateEmployee2433 ends. The
        /// procedure body matches that method except for the IndependentPractitioner parameter and
        /// column.
        /// </summary>
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 2433, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2512)]
        public SP UpdateEmployee2512()
        {
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus71, 2433, "", OpusAppVer.Opus71, 2512);

            // Like UpdateEmployee2433, this clears and refills the class member _commandLine, so
            // calling the two methods one after the other leaves the member holding the later
            // script.
            _commandLine = "";

            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo VarChar(20), \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(6), \n";
            _commandLine += "	@ActiveLicense bit,\n";
            _commandLine += "	@RevDate smalldatetime = null,\n";
            _commandLine += "	@Colour int,\n";
            _commandLine += "	@Pride1Emp_ID int,\n";
            _commandLine += "	@Pride2Emp_ID int,\n";
            _commandLine += "	@RecallMinutes int,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@AccountType smallint,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@ProviderID VarChar(20),\n";
            _commandLine += "	@MaxRecEachDay tinyint,\n";
            _commandLine += "	@AppDisplProvider bit,\n";
            _commandLine += "	@AppDisplDuration bit,\n";
            _commandLine += "	@Specialist int,\n";
            _commandLine += "	@ServicePermission bit,\n";
            _commandLine += "	@Country VarChar(2),\n";
            _commandLine += "	@EmailExtranet VarChar(300),\n";
            _commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
            _commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
            // @IndependentPractitioner has no default, so every call in this range must pass it;
            // it is written to EmployeeActor only, not to MainActor.
            _commandLine += "	@IndependentPractitioner BIT,\n";
            _commandLine += "	@WorkPeriodNoBusiness bit\n";
            _commandLine += "	, @HasDNumber bit\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) BEGIN\n";
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            // IndependentPractitioner is appended at the end of the EmployeeActor SET list, while
            // the MainActor statement above is the same as in UpdateEmployee2433.
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, BudgetedHourlyRevenue = @BudgetedHourlyRevenue, IndependentPractitioner = @IndependentPractitioner \n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            // This test is reached only when no Address row exists for the employee. An existing
            // row is updated above even when every address parameter is null.
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	END\n";
            _commandLine += "	Commit tran\n";
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";


            // CommandLine receives the member's text, which also stays in the class member after
            // the method returns.
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 2512, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2600)]
        public SP UpdateEmployee2600()
        {
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus71, 2512, "", OpusAppVer.Opus71, 2600);

            // Here _commandLine is a local string that hides the class member of the same name.
            // This method leaves the member untouched, and each call starts from an empty local.
            string _commandLine = "";

            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo VarChar(20), \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(6), \n";
            _commandLine += "	@ActiveLicense bit,\n";
            _commandLine += "	@RevDate smalldatetime = null,\n";
            _commandLine += "	@Colour int,\n";
            _commandLine += "	@Pride1Emp_ID int,\n";
            _commandLine += "	@Pride2Emp_ID int,\n";
            _commandLine += "	@RecallMinutes int,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@AccountType smallint,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@ProviderID VarChar(20),\n";
            _commandLine += "	@MaxRecEachDay tinyint,\n";
            _commandLine += "	@AppDisplProvider bit,\n";
            _commandLine += "	@AppDisplDuration bit,\n";
            _commandLine += "	@Specialist int,\n";
            _commandLine += "	@ServicePermission bit,\n";
            _commandLine += "	@Country VarChar(2),\n";
            _commandLine += "	@EmailExtranet VarChar(300),\n";
            _commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
            _commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
            _commandLine += "	@IndependentPractitioner BIT,\n";
            _commandLine += "	@WorkPeriodNoBusiness bit,\n";
            // @NationalRegistryId defaults to null, so a caller may leave it out, but the UPDATE
            // below then sets the stored NationalRegistryId to NULL. SQL Server silently cuts a
            // longer string passed here to 20 characters.
            _commandLine += "	@NationalRegistryId varchar(20) = null\n";
            // @HasDNumber has no default even though it follows a parameter that has one. T-SQL
            // accepts this, but a call that omits @NationalRegistryId must pass @HasDNumber by
            // name rather than by position.
            _commandLine += "	, @HasDNumber bit\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) BEGIN\n";
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet \n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            // NationalRegistryId joins IndependentPractitioner at the end of the EmployeeActor SET
            // list; both columns belong to EmployeeActor, not MainActor.
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, BudgetedHourlyRevenue = @BudgetedHourlyRevenue, IndependentPractitioner = @IndependentPractitioner, NationalRegistryId = @NationalRegistryId \n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // Only an employee's first address is created here, with Priority 1; later calls find
            // that row and update it through the branch above instead of inserting another.
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	END\n";
            _commandLine += "	Commit tran\n";
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";


            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 2600, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2724)]
        public SP UpdateEmployee2724()
        {
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus71, 2600, "", OpusAppVer.Opus71, 2724);

            // This is a local string again, as in UpdateEmployee2600, so the class member
            // _commandLine keeps whatever an earlier call of UpdateEmployee2433 or
            // UpdateEmployee2512 left in it.
            string _commandLine = "";

            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo VarChar(20), \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(6), \n";
            _commandLine += "	@ActiveLicense bit,\n";
            _commandLine += "	@RevDate smalldatetime = null,\n";
            _commandLine += "	@Colour int,\n";
            _commandLine += "	@Pride1Emp_ID int,\n";
            _commandLine += "	@Pride2Emp_ID int,\n";
            _commandLine += "	@RecallMinutes int,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@AccountType smallint,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@ProviderID VarChar(20),\n";
            _commandLine += "	@MaxRecEachDay tinyint,\n";
            _commandLine += "	@AppDisplProvider bit,\n";
            _commandLine += "	@AppDisplDuration bit,\n";
            _commandLine += "	@Specialist int,\n";
            _commandLine += "	@ServicePermission bit,\n";
            _commandLine += "	@Country VarChar(2),\n";
            _commandLine += "	@EmailExtranet VarChar(300),\n";
            _commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
            _commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
            _commandLine += "	@IndependentPractitioner BIT,\n";
            _commandLine += "	@WorkPeriodNoBusiness bit,\n";
            // With varchar(31), a 25-character value reaches the UPDATE whole, where the 2600
            // script would keep only its first 20 characters.
            _commandLine += "	@NationalRegistryId varchar(31) = null\n";
            _commandLine += "	, @HasDNumber bit\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            // This is the same concurrency check as in the earlier versions. A stale @TS_Employee
            // leaves MainActor, EmployeeActor and Address unchanged.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) BEGIN\n";
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet \n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            // Any column added to this SET list needs its parameter declared in the list above;
            // otherwise creating the procedure fails because the variable is not declared.
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, BudgetedHourlyRevenue = @BudgetedHourlyRevenue, IndependentPractitioner = @IndependentPractitioner, NationalRegistryId = @NationalRegistryId \n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            // Example: with no Address row, @Address1 null and @PostalCode set, a row is inserted
            // holding the postal code, with nulls in whichever address fields were passed as null.
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	END\n";
            _commandLine += "	Commit tran\n";
            // The procedure ends by returning the result of SelectEmployeeByID for @EmployeeID, so
            // the caller gets the employee data back from the same call.
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";


            // The script is attached to the returned object; nothing in this method sends it to
            // SQL Server.
            sp.CommandLine = _commandLine; ;
            return sp;
        }
	}
}
