/*
 * Builds four SQL Server scripts that each create a dbo.InsertEmployee stored procedure, and
 * returns each script inside an SP object through its CommandLine property. Each method resets the
 * shared _commandLine field, appends the script piece by piece, copies it into SP.CommandLine and
 * returns the SP, so the field keeps only the text of the last script built. The OpusDB attribute
 * and the SP constructor on each method carry the same range values, and the ranges chain: 2397 to
 * 2433, 2433 to 2724, 2724 to 2990, then 2990 to 3085. Every script runs one transaction that
 * inserts a MainActor row, an EmployeeActor row keyed to it and an optional Address row, then sets
 * HasDNumber and returns the employee through SelectEmployeeByID. The later methods differ from
 * the first mainly by added parameters and EmployeeActor columns.
 */
using System;
using OPUS.DataAccess;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        //===================================================================

        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus71, 2397, OpusAppVer.Opus71, 2433)]
        public SP InsertEmployee2433()
        {
            // The SP repeats the procedure name and range values of the OpusDB attribute above, so
            // the two should be kept in step whenever either is edited.
            SP SP = new SP("InsertEmployee", OpusAppVer.Opus71, 2397, "", OpusAppVer.Opus71, 2433);

            // _commandLine is a field shared by every builder in this partial class, so it is
            // reset before appending; without the reset this script would be added onto whatever
            // an earlier call left there.
            _commandLine =
			"";
			// The script uses CREATE rather than ALTER, so on SQL Server it succeeds only where no
			// procedure named dbo.InsertEmployee exists when it runs.
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
			_commandLine += "(\t"+"\n";
			// Parameters without a default are required: a call that omits one fails, but an
			// explicit NULL is accepted and flows into the inserts unchanged.
			_commandLine += "	@EmployeeLicenseID int,"+"\n";
			_commandLine += "	@EmployeeNo int,"+"\n";
			_commandLine += "	@OptionalEmployeeNo VarChar(20),\n";
			_commandLine += "	@PrescriptionID VarChar(20),\n";
			_commandLine += "	@EmployeeType tinyint,"+"\n";
			_commandLine += "	@RegQuitted smalldatetime,\n";
			_commandLine += "	@BirthDate smalldatetime,"+"\n";
			_commandLine += "	@Active bit,"+"\n";
			_commandLine += "	@Notes varchar(2000),"+"\n";
			_commandLine += "	@FirstName varchar(50),\n";
			_commandLine += "	@LastName varchar(50),"+"\n";
			_commandLine += "	@Title varchar(20),"+"\n";
			_commandLine += "	@Initials varchar(6),"+"\n";
			// RegDate and RevDate are the only optional parameters in this script; their null
			// default is replaced with the current time further down.
			_commandLine += "	@RegDate smalldatetime = null,"+"\n";
			_commandLine += "	@RevDate smalldatetime = null,"+"\n";
			_commandLine += "	@ActiveLicense bit,"+"\n";
			_commandLine += "	@Colour int,"+"\n";
			_commandLine += "	@Pride1Emp_ID int,"+"\n";
			_commandLine += "	@Pride2Emp_ID int,"+"\n";
			_commandLine += "	@RecallMinutes int,"+"\n";
			_commandLine += "	@Home varchar(30), "+"\n";
			_commandLine += "	@Work varchar(30), "+"\n";
			_commandLine += "	@Fax varchar(30), "+"\n";
			_commandLine += "	@Mobile varchar(30), "+"\n";
			_commandLine += "	@Address1 varchar(50),"+"\n";
			_commandLine += "	@Address2 varchar(50),"+"\n";
			_commandLine += "	@PostalCode varchar(10),"+"\n";
			_commandLine += "	@City varchar(50),"+"\n";
			_commandLine += "	@MunicipalityCode varchar(4),"+"\n";
			_commandLine += "	@AddressDiffer bit,"+"\n";
			_commandLine += "	@AccountNumber VarChar(20),\n";
			_commandLine += "	@AccountType smallint,"+"\n";
			_commandLine += "	@PersonalNo varchar(40),"+"\n";
			_commandLine += "	@Sex tinyint,"+"\n";
			_commandLine += "	@Profession varchar(50),"+"\n";
			_commandLine += "	@Email varchar(50),"+"\n";
			_commandLine += "	@CompanyName varchar(50),"+"\n";
			_commandLine += "	@OrgNo varchar(50),"+"\n";
			_commandLine += "	@ProviderID VarChar(20),\n";
			_commandLine += "	@MaxRecEachDay tinyint,"+"\n";
			_commandLine += "	@AppDisplProvider bit,"+"\n";
			_commandLine += "	@AppDisplDuration bit,"+"\n";
			_commandLine += "	@Specialist int,"+"\n";
			_commandLine += "	@ServicePermission bit,"+"\n";
			_commandLine += "	@Country varchar(2),"+"\n";
			_commandLine += "	@EmailExtranet VarChar(300),\n";
			_commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
			_commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
			_commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
			// WorkPeriodNoBusiness has no trailing comma because HasDNumber follows with a leading
			// comma; any parameter added after it needs its own separating comma.
			_commandLine += "	@WorkPeriodNoBusiness bit\n";
			_commandLine += "	, @HasDNumber bit\n";
			_commandLine += ")"+"\n";
			// NOCOUNT OFF lets the server send a row-count message for each INSERT and UPDATE
			// ahead of the result set from SelectEmployeeByID.
			_commandLine += "AS SET NOCOUNT OFF;"+"\n";
			_commandLine += ""+"\n";
			// getDate() is stored as smalldatetime, which keeps whole minutes only; a call at
			// 10:15:40 stores 10:16, since smalldatetime rounds 30 seconds or more up.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			// WorkPeriodNoBusiness has no default, so the caller must pass it, but an explicit
			// NULL is turned into 0 before it reaches EmployeeActor.
			_commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
			_commandLine += ""+"\n";
			// With XACT_ABORT ON, a runtime error in any statement after BEGIN TRAN rolls back the
			// whole transaction, so a failed EmployeeActor or Address insert leaves no MainActor
			// row behind.
			_commandLine += "SET XACT_ABORT ON"+"\n";
			_commandLine += "BEGIN TRAN"+"\n";
			_commandLine += "	Declare @ActorID int "+"\n";
			_commandLine += ""+"\n";
			_commandLine += ""+"\n";
			// ActorType and CreationType are fixed at -10 and 1 for every employee; the column
			// list and the VALUES list below each have 26 entries, matched by position.
			_commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)"+"\n";
			_commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);"+"\n";
			// @@Identity gives the last identity value the session produced, here the new
			// MainActor key; it is stored right after that insert and then links the EmployeeActor
			// row, the Address row, the UPDATE and the final select to the new actor.
			_commandLine += "	set @ActorID = @@Identity"+"\n";
			_commandLine += ""+"\n";
			// The EmployeeActor row is keyed by the new ActorID; its 21 columns and 21 values are
			// matched by position, so an addition must go into both lists at the same place.
			_commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue )"+"\n";
			_commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword, @BudgetedHourlyRevenue );"+"\n";
			_commandLine += ""+"\n";
			// An Address row is written only when at least one of Address1, Address2, PostalCode
			// or City is not null. With only PostalCode set, the row is inserted with the other
			// three null; with only MunicipalityCode or AddressDiffer set, no row is written and
			// those values are dropped.
			_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin"+"\n";
			// The address always gets Priority 1 and is tied to the new actor through Actor_ID.
			_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)"+"\n";
			_commandLine += "	end"+"\n";
			_commandLine += ""+"\n";
			// HasDNumber is written by a separate UPDATE on the new MainActor row rather than in
			// its INSERT, and it runs whether or not the address branch did.
			_commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
			// This supplies the line break that the UPDATE string above leaves off.
			_commandLine += ""+"\n";
			// This returns the new employee to the caller as the procedure's result set. It runs
			// after HasDNumber is written above.
			_commandLine += "	Exec SelectEmployeeByID @ActorID"+"\n";
			// COMMIT closes the transaction opened by BEGIN TRAN; the select above runs inside it,
			// so it already sees the new rows.
			_commandLine += "COMMIT TRAN"+"\n";
			// The finished script is copied into the SP that the caller receives; _commandLine
			// keeps the same text until the next builder resets it.
			SP.CommandLine = _commandLine;

            return SP;
        }

        //===================================================================

        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus71, 2433, OpusAppVer.Opus71, 2724)]
        public SP InsertEmployee2724()
        {
            // The constructor range starts at 2433, where the range of InsertEmployee2433 ends.
            SP SP = new SP("InsertEmployee", OpusAppVer.Opus71, 2433, "", OpusAppVer.Opus71, 2724);

            // The shared field is reset here too, so this script does not carry text from the
            // builder above.
            _commandLine =
			"";
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
			_commandLine += "(\t"+"\n";
			_commandLine += "	@EmployeeLicenseID int,"+"\n";
			_commandLine += "	@EmployeeNo int,"+"\n";
			_commandLine += "	@OptionalEmployeeNo VarChar(20),\n";
			_commandLine += "	@PrescriptionID VarChar(20),\n";
			_commandLine += "	@EmployeeType tinyint,"+"\n";
			_commandLine += "	@RegQuitted smalldatetime,\n";
			_commandLine += "	@BirthDate smalldatetime,"+"\n";
			_commandLine += "	@Active bit,"+"\n";
			_commandLine += "	@Notes varchar(2000),"+"\n";
			_commandLine += "	@FirstName varchar(50),\n";
			_commandLine += "	@LastName varchar(50),"+"\n";
			_commandLine += "	@Title varchar(20),"+"\n";
			_commandLine += "	@Initials varchar(6),"+"\n";
			_commandLine += "	@RegDate smalldatetime = null,"+"\n";
			_commandLine += "	@RevDate smalldatetime = null,"+"\n";
			_commandLine += "	@ActiveLicense bit,"+"\n";
			_commandLine += "	@Colour int,"+"\n";
			_commandLine += "	@Pride1Emp_ID int,"+"\n";
			_commandLine += "	@Pride2Emp_ID int,"+"\n";
			_commandLine += "	@RecallMinutes int,"+"\n";
			_commandLine += "	@Home varchar(30), "+"\n";
			_commandLine += "	@Work varchar(30), "+"\n";
			_commandLine += "	@Fax varchar(30), "+"\n";
			_commandLine += "	@Mobile varchar(30), "+"\n";
			_commandLine += "	@Address1 varchar(50),"+"\n";
			_commandLine += "	@Address2 varchar(50),"+"\n";
			_commandLine += "	@PostalCode varchar(10),"+"\n";
			_commandLine += "	@City varchar(50),"+"\n";
			_commandLine += "	@MunicipalityCode varchar(4),"+"\n";
			_commandLine += "	@AddressDiffer bit,"+"\n";
			_commandLine += "	@AccountNumber VarChar(20),\n";
			_commandLine += "	@AccountType smallint,"+"\n";
			_commandLine += "	@PersonalNo varchar(40),"+"\n";
			_commandLine += "	@Sex tinyint,"+"\n";
			_commandLine += "	@Profession varchar(50),"+"\n";
			_commandLine += "	@Email varchar(50),"+"\n";
			_commandLine += "	@CompanyName varchar(50),"+"\n";
			_commandLine += "	@OrgNo varchar(50),"+"\n";
			_commandLine += "	@ProviderID VarChar(20),\n";
			_commandLine += "	@MaxRecEachDay tinyint,"+"\n";
			_commandLine += "	@AppDisplProvider bit,"+"\n";
			_commandLine += "	@AppDisplDuration bit,"+"\n";
			_commandLine += "	@Specialist int,"+"\n";
			_commandLine += "	@ServicePermission bit,"+"\n";
			_commandLine += "	@Country varchar(2),"+"\n";
			_commandLine += "	@EmailExtranet VarChar(300),\n";
			_commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
			_commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
			_commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
			// IndependentPractitioner is added in this script and has no default, so every caller
			// of this procedure must now supply it.
			_commandLine += "	@IndependentPractitioner BIT,\n";
			_commandLine += "	@WorkPeriodNoBusiness bit\n";
			_commandLine += "	, @HasDNumber bit\n";
			_commandLine += ")"+"\n";
			_commandLine += "AS SET NOCOUNT OFF;"+"\n";
			_commandLine += ""+"\n";
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
			_commandLine += ""+"\n";
			_commandLine += "SET XACT_ABORT ON"+"\n";
			_commandLine += "BEGIN TRAN"+"\n";
			_commandLine += "	Declare @ActorID int "+"\n";
			_commandLine += ""+"\n";
			_commandLine += ""+"\n";
			// The MainActor insert is the same as in InsertEmployee2433; the new parameter only
			// reaches EmployeeActor.
			_commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)"+"\n";
			_commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);"+"\n";
			_commandLine += "	set @ActorID = @@Identity"+"\n";
			_commandLine += ""+"\n";
			// IndependentPractitioner is appended last in both the column list and the VALUES
			// list, keeping the two at 22 entries in matching order.
			_commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner )"+"\n";
			_commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword, @BudgetedHourlyRevenue, @IndependentPractitioner );"+"\n";
			_commandLine += ""+"\n";
			_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin"+"\n";
			_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)"+"\n";
			_commandLine += "	end"+"\n";
			_commandLine += ""+"\n";
			// The UPDATE is filtered by @ActorID, so it changes only the MainActor row created in
			// this call.
			_commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
			_commandLine += ""+"\n";
			// The employee is selected and returned after HasDNumber is updated.
			_commandLine += "	Exec SelectEmployeeByID @ActorID"+"\n";
			_commandLine += "COMMIT TRAN"+"\n";
			// The SP returned here carries the script with IndependentPractitioner.
			SP.CommandLine = _commandLine;

            return SP;
        }

        //===================================================================

        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus71, 2724, OpusAppVer.Opus71, 2990)]
        public SP InsertEmployee2990()
        {
            // The constructor range starts at 2724, where the range of InsertEmployee2724 ends.
            SP SP = new SP("InsertEmployee", OpusAppVer.Opus71, 2724, "", OpusAppVer.Opus71, 2990);

            _commandLine =
			"";
			// The script keeps the structure of the builders above and adds two web booking
			// parameters.
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
			_commandLine += "(\t"+"\n";
			_commandLine += "	@EmployeeLicenseID int,"+"\n";
			_commandLine += "	@EmployeeNo int,"+"\n";
			_commandLine += "	@OptionalEmployeeNo VarChar(20),\n";
			_commandLine += "	@PrescriptionID VarChar(20),\n";
			_commandLine += "	@EmployeeType tinyint,"+"\n";
			_commandLine += "	@RegQuitted smalldatetime,\n";
			_commandLine += "	@BirthDate smalldatetime,"+"\n";
			_commandLine += "	@Active bit,"+"\n";
			_commandLine += "	@Notes varchar(2000),"+"\n";
			_commandLine += "	@FirstName varchar(50),\n";
			_commandLine += "	@LastName varchar(50),"+"\n";
			_commandLine += "	@Title varchar(20),"+"\n";
			_commandLine += "	@Initials varchar(6),"+"\n";
			_commandLine += "	@RegDate smalldatetime = null,"+"\n";
			_commandLine += "	@RevDate smalldatetime = null,"+"\n";
			_commandLine += "	@ActiveLicense bit,"+"\n";
			_commandLine += "	@Colour int,"+"\n";
			_commandLine += "	@Pride1Emp_ID int,"+"\n";
			_commandLine += "	@Pride2Emp_ID int,"+"\n";
			_commandLine += "	@RecallMinutes int,"+"\n";
			_commandLine += "	@Home varchar(30), "+"\n";
			_commandLine += "	@Work varchar(30), "+"\n";
			_commandLine += "	@Fax varchar(30), "+"\n";
			_commandLine += "	@Mobile varchar(30), "+"\n";
			_commandLine += "	@Address1 varchar(50),"+"\n";
			_commandLine += "	@Address2 varchar(50),"+"\n";
			_commandLine += "	@PostalCode varchar(10),"+"\n";
			_commandLine += "	@City varchar(50),"+"\n";
			_commandLine += "	@MunicipalityCode varchar(4),"+"\n";
			_commandLine += "	@AddressDiffer bit,"+"\n";
			_commandLine += "	@AccountNumber VarChar(20),\n";
			_commandLine += "	@AccountType smallint,"+"\n";
			_commandLine += "	@PersonalNo varchar(40),"+"\n";
			_commandLine += "	@Sex tinyint,"+"\n";
			_commandLine += "	@Profession varchar(50),"+"\n";
			_commandLine += "	@Email varchar(50),"+"\n";
			_commandLine += "	@CompanyName varchar(50),"+"\n";
			_commandLine += "	@OrgNo varchar(50),"+"\n";
			_commandLine += "	@ProviderID VarChar(20),\n";
			_commandLine += "	@MaxRecEachDay tinyint,"+"\n";
			_commandLine += "	@AppDisplProvider bit,"+"\n";
			_commandLine += "	@AppDisplDuration bit,"+"\n";
			_commandLine += "	@Specialist int,"+"\n";
			_commandLine += "	@ServicePermission bit,"+"\n";
			_commandLine += "	@Country varchar(2),"+"\n";
			_commandLine += "	@EmailExtranet VarChar(300),\n";
			_commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
			_commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
			_commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
			_commandLine += "	@IndependentPractitioner BIT,\n";
			// WorkPeriodNoBusiness now ends with a comma because the web booking parameters
			// follow; without it the CREATE PROCEDURE would not parse.
			_commandLine += "	@WorkPeriodNoBusiness bit,\n";
			// Both web booking limits default to 1, so callers may omit them and then 1 is stored;
			// an explicit NULL is stored as NULL, because a default applies only when the
			// parameter is left out.
			_commandLine += "	@ConcurrentWebBookingsProvider INT =1,\n";
			_commandLine += "	@ConcurrentWebBookingsResource INT = 1\n";
			_commandLine += "	, @HasDNumber bit\n";
			_commandLine += ")"+"\n";
			_commandLine += "AS SET NOCOUNT OFF;"+"\n";
			_commandLine += ""+"\n";
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
			_commandLine += ""+"\n";
			_commandLine += "SET XACT_ABORT ON"+"\n";
			_commandLine += "BEGIN TRAN"+"\n";
			_commandLine += "	Declare @ActorID int "+"\n";
			_commandLine += ""+"\n";
			_commandLine += ""+"\n";
			// The MainActor insert is again unchanged; only EmployeeActor gets the new values.
			_commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)"+"\n";
			_commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);"+"\n";
			_commandLine += "	set @ActorID = @@Identity"+"\n";
			_commandLine += ""+"\n";
			// The two web booking columns follow IndependentPractitioner, giving 24 columns and 24
			// values in matching order.
			_commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource)"+"\n";
			_commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword, @BudgetedHourlyRevenue, @IndependentPractitioner, @ConcurrentWebBookingsProvider, @ConcurrentWebBookingsResource);"+"\n";
			_commandLine += ""+"\n";
			_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin"+"\n";
			_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)"+"\n";
			_commandLine += "	end"+"\n";
			_commandLine += ""+"\n";
			// The UPDATE still runs after the optional address insert and inside the same
			// transaction.
			_commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
			_commandLine += ""+"\n";
			// The result set is produced after HasDNumber is written.
			_commandLine += "	Exec SelectEmployeeByID @ActorID"+"\n";
			_commandLine += "COMMIT TRAN"+"\n";
			SP.CommandLine = _commandLine;

            return SP;
        }

        //===================================================================

        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus71, 2990, OpusAppVer.Opus71, 3085)]
        public SP InsertEmployee3085()
        {
            // The constructor range starts at 2990, where the range of InsertEmployee2990 ends.
            SP SP = new SP("InsertEmployee", OpusAppVer.Opus71, 2990, "", OpusAppVer.Opus71, 3085);

            _commandLine =
			"";
			// This script adds SfmAdmin to the parameters and to EmployeeActor; the rest matches
			// InsertEmployee2990.
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
			_commandLine += "(\t"+"\n";
			_commandLine += "	@EmployeeLicenseID int,"+"\n";
			_commandLine += "	@EmployeeNo int,"+"\n";
			_commandLine += "	@OptionalEmployeeNo VarChar(20),\n";
			_commandLine += "	@PrescriptionID VarChar(20),\n";
			_commandLine += "	@EmployeeType tinyint,"+"\n";
			_commandLine += "	@RegQuitted smalldatetime,\n";
			_commandLine += "	@BirthDate smalldatetime,"+"\n";
			_commandLine += "	@Active bit,"+"\n";
			_commandLine += "	@Notes varchar(2000),"+"\n";
			_commandLine += "	@FirstName varchar(50),\n";
			_commandLine += "	@LastName varchar(50),"+"\n";
			_commandLine += "	@Title varchar(20),"+"\n";
			_commandLine += "	@Initials varchar(6),"+"\n";
			_commandLine += "	@RegDate smalldatetime = null,"+"\n";
			_commandLine += "	@RevDate smalldatetime = null,"+"\n";
			_commandLine += "	@ActiveLicense bit,"+"\n";
			_commandLine += "	@Colour int,"+"\n";
			_commandLine += "	@Pride1Emp_ID int,"+"\n";
			_commandLine += "	@Pride2Emp_ID int,"+"\n";
			_commandLine += "	@RecallMinutes int,"+"\n";
			_commandLine += "	@Home varchar(30), "+"\n";
			_commandLine += "	@Work varchar(30), "+"\n";
			_commandLine += "	@Fax varchar(30), "+"\n";
			_commandLine += "	@Mobile varchar(30), "+"\n";
			_commandLine += "	@Address1 varchar(50),"+"\n";
			_commandLine += "	@Address2 varchar(50),"+"\n";
			_commandLine += "	@PostalCode varchar(10),"+"\n";
			_commandLine += "	@City varchar(50),"+"\n";
			_commandLine += "	@MunicipalityCode varchar(4),"+"\n";
			_commandLine += "	@AddressDiffer bit,"+"\n";
			_commandLine += "	@AccountNumber VarChar(20),\n";
			_commandLine += "	@AccountType smallint,"+"\n";
			_commandLine += "	@PersonalNo varchar(40),"+"\n";
			_commandLine += "	@Sex tinyint,"+"\n";
			_commandLine += "	@Profession varchar(50),"+"\n";
			_commandLine += "	@Email varchar(50),"+"\n";
			_commandLine += "	@CompanyName varchar(50),"+"\n";
			_commandLine += "	@OrgNo varchar(50),"+"\n";
			_commandLine += "	@ProviderID VarChar(20),\n";
			_commandLine += "	@MaxRecEachDay tinyint,"+"\n";
			_commandLine += "	@AppDisplProvider bit,"+"\n";
			_commandLine += "	@AppDisplDuration bit,"+"\n";
			_commandLine += "	@Specialist int,"+"\n";
			_commandLine += "	@ServicePermission bit,"+"\n";
			_commandLine += "	@Country varchar(2),"+"\n";
			_commandLine += "	@EmailExtranet VarChar(300),\n";
			_commandLine += "	@EPrescriptionUsername NVarChar(50),\n";
			_commandLine += "	@EPrescriptionPassword NVarChar(50),\n";
			_commandLine += "	@BudgetedHourlyRevenue Decimal(9,2),\n";
			_commandLine += "	@IndependentPractitioner BIT,\n";
			_commandLine += "	@WorkPeriodNoBusiness bit,\n";
			_commandLine += "	@ConcurrentWebBookingsProvider INT =1,\n";
			_commandLine += "	@ConcurrentWebBookingsResource INT = 1\n";
			// HasDNumber is no longer the last parameter; SfmAdmin follows it with a leading comma
			// and no default, so callers must pass it.
			_commandLine += "	, @HasDNumber bit \n";
			_commandLine += "	, @SfmAdmin bit\n";
			_commandLine += ")"+"\n";
			_commandLine += "AS SET NOCOUNT OFF;"+"\n";
			_commandLine += ""+"\n";
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
			_commandLine += ""+"\n";
			_commandLine += "SET XACT_ABORT ON"+"\n";
			_commandLine += "BEGIN TRAN"+"\n";
			_commandLine += "	Declare @ActorID int "+"\n";
			_commandLine += ""+"\n";
			_commandLine += ""+"\n";
			_commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)"+"\n";
			_commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);"+"\n";
			_commandLine += "	set @ActorID = @@Identity"+"\n";
			_commandLine += ""+"\n";
			// The column list is left open with no newline so that SfmAdmin is appended next and
			// the list is closed on the line after; the three pieces join into one line of SQL.
			_commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource";
			_commandLine += ", SfmAdmin";
			_commandLine += ")"+"\n";
			// The VALUES list is built the same way; @SfmAdmin must stay last to match the
			// SfmAdmin column, giving 25 entries on each side.
			_commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword, @BudgetedHourlyRevenue, @IndependentPractitioner, @ConcurrentWebBookingsProvider, @ConcurrentWebBookingsResource";
			_commandLine += ", @SfmAdmin";
			// This statement has no semicolon and no blank line before the IF that follows; T-SQL
			// accepts that because the statement terminator is optional.
			_commandLine += ")"+"\n";
			// The address rule is the same as in the other builders: a row only when one of the
			// four address fields is not null.
			_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin"+"\n";
			_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)"+"\n";
			_commandLine += "	end"+"\n";
			_commandLine += ""+"\n";
			_commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
			// This adds the line break after the UPDATE.
			_commandLine += ""+"\n";
			// This returns the new employee after HasDNumber is set.
			_commandLine += "	Exec SelectEmployeeByID @ActorID"+"\n";
			// COMMIT makes the MainActor, EmployeeActor, optional Address and HasDNumber changes
			// visible together.
			_commandLine += "COMMIT TRAN"+"\n";
			// Of the four scripts, only this one carries SfmAdmin; it is the one returned for the
			// 2990 to 3085 range.
			SP.CommandLine = _commandLine;

            return SP;
        }

        //===================================================================
    }
}
