/*
 * Builds successive versions of the SQL text for the dbo.InsertEmployee stored procedure, one
 * method per version range, and returns each as an SP object whose CommandLine holds a CREATE
 * PROCEDURE script. The ranges form a chain: each method's starting version and build equal the
 * previous method's ending pair, running from Opus62 build 1646 to Opus71 build 1870. Every method
 * clears the shared _commandLine field, appends the script piece by piece, then copies it into the
 * SP, so the field ends up holding only the last script built. Each script runs in one
 * transaction. It inserts a MainActor row, then an EmployeeActor row keyed by the new identity,
 * then an optional Address row, and finally executes SelectEmployeeByID. Later versions add
 * EmailExtranet, then HasDNumber, then WorkPeriodNoBusiness.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The attribute gives the procedure name, then the starting version and build (Opus62,
        /// 1646) and the ending ones (Opus70, 1795). The SP constructor below repeats those same
        /// two pairs, and the attribute and constructor carry identical ranges in every method
        /// here.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus62, 1646, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1795)]
        public SP InsertEmployee1795()
        {

            // The SP takes the same name and version range as the attribute, with an empty string
            // in the slot between them. Only its CommandLine is filled in afterwards.
            SP DBSP = new SP("InsertEmployee", OpusAppVer.Opus62, 1646, "", OpusAppVer.Opus70, 1795);
            // Resetting the shared field is required because every method in this class appends to
            // it with +=. Without the reset, this script would follow whatever text the previous
            // call left behind.
            this._commandLine = "";

            // Each fragment ends in "\n", so the pieces join into separate T-SQL lines. A fragment
            // added without one would run into the next statement.
            this._commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            this._commandLine += "(	\n";
            this._commandLine += "	@EmployeeLicenseID int,\n";
            this._commandLine += "	@EmployeeNo int,\n";
            this._commandLine += "	@OptionalEmployeeNo int,\n";
            this._commandLine += "	@PrescriptionID VarChar(20),\n";
            this._commandLine += "	@EmployeeType tinyint,\n";
            this._commandLine += "	@RegQuitted smalldatetime,\n";
            this._commandLine += "	@BirthDate smalldatetime,\n";
            this._commandLine += "	@Active bit,\n";
            this._commandLine += "	@Notes varchar(2000),\n";
            this._commandLine += "	@FirstName varchar(50),\n";
            this._commandLine += "	@LastName varchar(50),\n";
            this._commandLine += "	@Title varchar(20),\n";
            this._commandLine += "	@Initials varchar(5),\n";
            // RegDate and RevDate are the only parameters with a default, so callers may omit
            // them. Every other parameter has no default, and SQL Server rejects a call that
            // leaves any of them out.
            this._commandLine += "	@RegDate smalldatetime = null,\n";
            this._commandLine += "	@RevDate smalldatetime = null,\n";
            this._commandLine += "	@ActiveLicense bit,\n";
            this._commandLine += "	@Colour int,\n";
            this._commandLine += "	@Pride1Emp_ID int,\n";
            this._commandLine += "	@Pride2Emp_ID int,\n";
            this._commandLine += "	@RecallMinutes int,\n";
            this._commandLine += "	@Home varchar(30), \n";
            this._commandLine += "	@Work varchar(30), \n";
            this._commandLine += "	@Fax varchar(30), \n";
            this._commandLine += "	@Mobile varchar(30), \n";
            this._commandLine += "	@Address1 varchar(50),\n";
            this._commandLine += "	@Address2 varchar(50),\n";
            this._commandLine += "	@PostalCode varchar(10),\n";
            this._commandLine += "	@City varchar(50),\n";
            this._commandLine += "	@MunicipalityCode varchar(4),\n";
            this._commandLine += "	@AddressDiffer bit,\n";
            this._commandLine += "	@AccountNumber VarChar(20),\n";
            this._commandLine += "	@AccountType smallint,\n";
            this._commandLine += "	@PersonalNo varchar(40),\n";
            this._commandLine += "	@Sex tinyint,\n";
            this._commandLine += "	@Profession varchar(50),\n";
            this._commandLine += "	@Email varchar(50),\n";
            this._commandLine += "	@CompanyName varchar(50),\n";
            this._commandLine += "	@OrgNo varchar(50),\n";
            this._commandLine += "	@ProviderID VarChar(20),\n";
            this._commandLine += "	@MaxRecEachDay tinyint,\n";
            this._commandLine += "	@AppDisplProvider bit,\n";
            this._commandLine += "	@AppDisplDuration bit,\n";
            this._commandLine += "	@Specialist int,\n";
            this._commandLine += "	@ServicePermission bit,\n";
            this._commandLine += "	@Country varchar(2)\n";
            this._commandLine += ")\n";
            // NOCOUNT OFF lets each insert send its rows-affected count back to the client along
            // with the final result set.
            this._commandLine += "AS SET NOCOUNT OFF;\n";
            this._commandLine += "\n";
            // A missing or null date is replaced by the server time when the procedure runs.
            // Stored as smalldatetime it is rounded to the minute, so for example 10:15:31 becomes
            // 10:16.
            this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            this._commandLine += "\n";
            // With XACT_ABORT ON, a runtime error in any later statement rolls back the whole
            // transaction. So a failed EmployeeActor or Address insert also removes the MainActor
            // row already written.
            this._commandLine += "SET XACT_ABORT ON\n";
            this._commandLine += "BEGIN TRAN\n";
            this._commandLine += "	Declare @ActorID int \n";
            this._commandLine += "\n";
            this._commandLine += "\n";
            // The MainActor row must be written first, because its identity value is the key that
            // every later statement uses. ActorType and CreationType are fixed literals rather
            // than parameters.
            this._commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile)\n";
            this._commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile);\n";
            // @@Identity is read right after the MainActor insert, before any other insert can
            // change it. The value is held in @ActorID for the EmployeeActor row, the Address row
            // and the final select.
            this._commandLine += "	set @ActorID = @@Identity\n";
            this._commandLine += "\n";
            // Here the employee-specific columns go into EmployeeActor, linked one-to-one to the
            // new MainActor row through ActorID.
            this._commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission)\n";
            this._commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission);\n";
            this._commandLine += "\n";
            // An address row is created only when at least one of Address1, Address2, PostalCode
            // or City is non-null. MunicipalityCode and AddressDiffer alone do not trigger it; if
            // all four are null, those two values are dropped.
            this._commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The address is stored with Priority 1 and an empty Unicode Name, and is tied to the
            // new actor through Actor_ID.
            this._commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            this._commandLine += "	end\n";
            this._commandLine += "\n";
            // The new employee is read back through SelectEmployeeByID inside the transaction.
            // Callers therefore receive the inserted record as the procedure's result set.
            this._commandLine += "	Exec SelectEmployeeByID @ActorID\n";
            this._commandLine += "\n";
            // The commit is only reached when no earlier statement raised an error. Under
            // XACT_ABORT, an error ends the batch before this point.
            this._commandLine += "COMMIT TRAN\n";
            // Only the finished script is handed to the SP. The SP does not read _commandLine
            // again, so later calls that reset the field leave this result untouched.
            DBSP.CommandLine = this._commandLine;

            return DBSP;
        }

        /// <summary>
        /// This range starts exactly where InsertEmployee1795 ends (Opus70, 1795) and runs to
        /// Opus70 build 1802.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus70, 1795, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1802)]
        public SP InsertEmployee1802()
        {

            // The version pairs here match the attribute above, one step later in the chain than
            // the previous method.
            SP DBSP = new SP("InsertEmployee", OpusAppVer.Opus70, 1795, "", OpusAppVer.Opus70, 1802);
            this._commandLine = "";

            this._commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            this._commandLine += "(	\n";
            this._commandLine += "	@EmployeeLicenseID int,\n";
            this._commandLine += "	@EmployeeNo int,\n";
            this._commandLine += "	@OptionalEmployeeNo int,\n";
            this._commandLine += "	@PrescriptionID VarChar(20),\n";
            this._commandLine += "	@EmployeeType tinyint,\n";
            this._commandLine += "	@RegQuitted smalldatetime,\n";
            this._commandLine += "	@BirthDate smalldatetime,\n";
            this._commandLine += "	@Active bit,\n";
            this._commandLine += "	@Notes varchar(2000),\n";
            this._commandLine += "	@FirstName varchar(50),\n";
            this._commandLine += "	@LastName varchar(50),\n";
            this._commandLine += "	@Title varchar(20),\n";
            this._commandLine += "	@Initials varchar(5),\n";
            this._commandLine += "	@RegDate smalldatetime = null,\n";
            this._commandLine += "	@RevDate smalldatetime = null,\n";
            this._commandLine += "	@ActiveLicense bit,\n";
            this._commandLine += "	@Colour int,\n";
            this._commandLine += "	@Pride1Emp_ID int,\n";
            this._commandLine += "	@Pride2Emp_ID int,\n";
            this._commandLine += "	@RecallMinutes int,\n";
            this._commandLine += "	@Home varchar(30), \n";
            this._commandLine += "	@Work varchar(30), \n";
            this._commandLine += "	@Fax varchar(30), \n";
            this._commandLine += "	@Mobile varchar(30), \n";
            this._commandLine += "	@Address1 varchar(50),\n";
            this._commandLine += "	@Address2 varchar(50),\n";
            this._commandLine += "	@PostalCode varchar(10),\n";
            this._commandLine += "	@City varchar(50),\n";
            this._commandLine += "	@MunicipalityCode varchar(4),\n";
            this._commandLine += "	@AddressDiffer bit,\n";
            this._commandLine += "	@AccountNumber VarChar(20),\n";
            this._commandLine += "	@AccountType smallint,\n";
            this._commandLine += "	@PersonalNo varchar(40),\n";
            this._commandLine += "	@Sex tinyint,\n";
            this._commandLine += "	@Profession varchar(50),\n";
            this._commandLine += "	@Email varchar(50),\n";
            this._commandLine += "	@CompanyName varchar(50),\n";
            this._commandLine += "	@OrgNo varchar(50),\n";
            this._commandLine += "	@ProviderID VarChar(20),\n";
            this._commandLine += "	@MaxRecEachDay tinyint,\n";
            this._commandLine += "	@AppDisplProvider bit,\n";
            this._commandLine += "	@AppDisplDuration bit,\n";
            this._commandLine += "	@Specialist int,\n";
            this._commandLine += "	@ServicePermission bit,\n";
            this._commandLine += "	@Country varchar(2),\n";
            // EmailExtranet is the only new parameter in this version. Since it is last and has no
            // default, callers of this version must supply it, even if only as null.
            this._commandLine += "	@EmailExtranet VarChar(300)\n";
            this._commandLine += ")\n";
            this._commandLine += "AS SET NOCOUNT OFF;\n";
            this._commandLine += "\n";
            this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            this._commandLine += "\n";
            this._commandLine += "SET XACT_ABORT ON\n";
            this._commandLine += "BEGIN TRAN\n";
            this._commandLine += "	Declare @ActorID int \n";
            this._commandLine += "\n";
            this._commandLine += "\n";
            // EmailExtranet is appended as the final column of the MainActor insert, and its value
            // is the final entry in the VALUES list. The column list and value list must stay in
            // matching order.
            this._commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            this._commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            this._commandLine += "	set @ActorID = @@Identity\n";
            this._commandLine += "\n";
            this._commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission)\n";
            this._commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission);\n";
            this._commandLine += "\n";
            this._commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            this._commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            this._commandLine += "	end\n";
            this._commandLine += "\n";
            this._commandLine += "	Exec SelectEmployeeByID @ActorID\n";
            this._commandLine += "\n";
            this._commandLine += "COMMIT TRAN\n";
            DBSP.CommandLine = this._commandLine;

            return DBSP;
        }


        /// <summary>
        /// This range covers Opus70 build 1802 to 1869 and adds the HasDNumber flag.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus70, 1802, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1869)]
        public SP InsertEmployee1869()
        {

            // As in the earlier methods, the constructor repeats the attribute's range.
            SP DBSP = new SP("InsertEmployee", OpusAppVer.Opus70, 1802, "", OpusAppVer.Opus70, 1869);
            this._commandLine = "";

            this._commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            this._commandLine += "(	\n";
            this._commandLine += "	@EmployeeLicenseID int,\n";
            this._commandLine += "	@EmployeeNo int,\n";
            this._commandLine += "	@OptionalEmployeeNo int,\n";
            this._commandLine += "	@PrescriptionID VarChar(20),\n";
            this._commandLine += "	@EmployeeType tinyint,\n";
            this._commandLine += "	@RegQuitted smalldatetime,\n";
            this._commandLine += "	@BirthDate smalldatetime,\n";
            this._commandLine += "	@Active bit,\n";
            this._commandLine += "	@Notes varchar(2000),\n";
            this._commandLine += "	@FirstName varchar(50),\n";
            this._commandLine += "	@LastName varchar(50),\n";
            this._commandLine += "	@Title varchar(20),\n";
            this._commandLine += "	@Initials varchar(5),\n";
            this._commandLine += "	@RegDate smalldatetime = null,\n";
            this._commandLine += "	@RevDate smalldatetime = null,\n";
            this._commandLine += "	@ActiveLicense bit,\n";
            this._commandLine += "	@Colour int,\n";
            this._commandLine += "	@Pride1Emp_ID int,\n";
            this._commandLine += "	@Pride2Emp_ID int,\n";
            this._commandLine += "	@RecallMinutes int,\n";
            this._commandLine += "	@Home varchar(30), \n";
            this._commandLine += "	@Work varchar(30), \n";
            this._commandLine += "	@Fax varchar(30), \n";
            this._commandLine += "	@Mobile varchar(30), \n";
            this._commandLine += "	@Address1 varchar(50),\n";
            this._commandLine += "	@Address2 varchar(50),\n";
            this._commandLine += "	@PostalCode varchar(10),\n";
            this._commandLine += "	@City varchar(50),\n";
            this._commandLine += "	@MunicipalityCode varchar(4),\n";
            this._commandLine += "	@AddressDiffer bit,\n";
            this._commandLine += "	@AccountNumber VarChar(20),\n";
            this._commandLine += "	@AccountType smallint,\n";
            this._commandLine += "	@PersonalNo varchar(40),\n";
            this._commandLine += "	@Sex tinyint,\n";
            this._commandLine += "	@Profession varchar(50),\n";
            this._commandLine += "	@Email varchar(50),\n";
            this._commandLine += "	@CompanyName varchar(50),\n";
            this._commandLine += "	@OrgNo varchar(50),\n";
            this._commandLine += "	@ProviderID VarChar(20),\n";
            this._commandLine += "	@MaxRecEachDay tinyint,\n";
            this._commandLine += "	@AppDisplProvider bit,\n";
            this._commandLine += "	@AppDisplDuration bit,\n";
            this._commandLine += "	@Specialist int,\n";
            this._commandLine += "	@ServicePermission bit,\n";
            this._commandLine += "	@Country varchar(2),\n";
            this._commandLine += "	@EmailExtranet VarChar(300)\n";
            // The comma sits at the start of this fragment because the EmailExtranet line above
            // ends without one. A parameter added after this one needs its own leading comma in
            // the same way.
            this._commandLine += "	,@HasDNumber bit\n"; 
            this._commandLine += ")\n";
            this._commandLine += "AS SET NOCOUNT OFF;\n";
            this._commandLine += "\n";
            this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            this._commandLine += "\n";
            this._commandLine += "SET XACT_ABORT ON\n";
            this._commandLine += "BEGIN TRAN\n";
            this._commandLine += "	Declare @ActorID int \n";
            this._commandLine += "\n";
            this._commandLine += "\n";
            // The MainActor insert has no HasDNumber column. That value is written by the separate
            // UPDATE further down, after the address step.
            this._commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            this._commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            this._commandLine += "	set @ActorID = @@Identity\n";
            this._commandLine += "\n";
            this._commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission)\n";
            this._commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission);\n";
            this._commandLine += "\n";
            this._commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            this._commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            this._commandLine += "	end\n";
            this._commandLine += "\n";
            // HasDNumber is set on the row just inserted, identified by @ActorID, before the select
            // below, so the returned record shows it. The string has no trailing newline, so the
            // next line must supply it.
            this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
            this._commandLine += "\n";
            // The select now follows the HasDNumber update, so the record returned includes the
            // flag passed in.
            this._commandLine += "	Exec SelectEmployeeByID @ActorID\n";
            this._commandLine += "COMMIT TRAN\n";
            DBSP.CommandLine = this._commandLine;

            return DBSP;
        }


        /// <summary>
        /// This range crosses from Opus70 build 1869 to Opus71 build 1856. The script it builds is
        /// the same as InsertEmployee1869's; only the version range differs.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1856)]
        public SP InsertEmployee1856()
        {

            // The ending pair (Opus71, 1856) here becomes the starting pair of InsertEmployee1870
            // below.
            SP DBSP = new SP("InsertEmployee", OpusAppVer.Opus70, 1869, "", OpusAppVer.Opus71, 1856);
            this._commandLine = "";

            this._commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            this._commandLine += "(	\n";
            this._commandLine += "	@EmployeeLicenseID int,\n";
            this._commandLine += "	@EmployeeNo int,\n";
            this._commandLine += "	@OptionalEmployeeNo int,\n";
            this._commandLine += "	@PrescriptionID VarChar(20),\n";
            this._commandLine += "	@EmployeeType tinyint,\n";
            this._commandLine += "	@RegQuitted smalldatetime,\n";
            this._commandLine += "	@BirthDate smalldatetime,\n";
            this._commandLine += "	@Active bit,\n";
            this._commandLine += "	@Notes varchar(2000),\n";
            this._commandLine += "	@FirstName varchar(50),\n";
            this._commandLine += "	@LastName varchar(50),\n";
            this._commandLine += "	@Title varchar(20),\n";
            this._commandLine += "	@Initials varchar(5),\n";
            this._commandLine += "	@RegDate smalldatetime = null,\n";
            this._commandLine += "	@RevDate smalldatetime = null,\n";
            this._commandLine += "	@ActiveLicense bit,\n";
            this._commandLine += "	@Colour int,\n";
            this._commandLine += "	@Pride1Emp_ID int,\n";
            this._commandLine += "	@Pride2Emp_ID int,\n";
            this._commandLine += "	@RecallMinutes int,\n";
            this._commandLine += "	@Home varchar(30), \n";
            this._commandLine += "	@Work varchar(30), \n";
            this._commandLine += "	@Fax varchar(30), \n";
            this._commandLine += "	@Mobile varchar(30), \n";
            this._commandLine += "	@Address1 varchar(50),\n";
            this._commandLine += "	@Address2 varchar(50),\n";
            this._commandLine += "	@PostalCode varchar(10),\n";
            this._commandLine += "	@City varchar(50),\n";
            this._commandLine += "	@MunicipalityCode varchar(4),\n";
            this._commandLine += "	@AddressDiffer bit,\n";
            this._commandLine += "	@AccountNumber VarChar(20),\n";
            this._commandLine += "	@AccountType smallint,\n";
            this._commandLine += "	@PersonalNo varchar(40),\n";
            this._commandLine += "	@Sex tinyint,\n";
            this._commandLine += "	@Profession varchar(50),\n";
            this._commandLine += "	@Email varchar(50),\n";
            this._commandLine += "	@CompanyName varchar(50),\n";
            this._commandLine += "	@OrgNo varchar(50),\n";
            this._commandLine += "	@ProviderID VarChar(20),\n";
            this._commandLine += "	@MaxRecEachDay tinyint,\n";
            this._commandLine += "	@AppDisplProvider bit,\n";
            this._commandLine += "	@AppDisplDuration bit,\n";
            this._commandLine += "	@Specialist int,\n";
            this._commandLine += "	@ServicePermission bit,\n";
            this._commandLine += "	@Country varchar(2),\n";
            this._commandLine += "	@EmailExtranet VarChar(300)\n";
            this._commandLine += "	,@HasDNumber bit\n";
            this._commandLine += ")\n";
            this._commandLine += "AS SET NOCOUNT OFF;\n";
            this._commandLine += "\n";
            this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            this._commandLine += "\n";
            this._commandLine += "SET XACT_ABORT ON\n";
            this._commandLine += "BEGIN TRAN\n";
            this._commandLine += "	Declare @ActorID int \n";
            this._commandLine += "\n";
            this._commandLine += "\n";
            this._commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            this._commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            this._commandLine += "	set @ActorID = @@Identity\n";
            this._commandLine += "\n";
            this._commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission)\n";
            this._commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission);\n";
            this._commandLine += "\n";
            this._commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            this._commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            this._commandLine += "	end\n";
            this._commandLine += "\n";
            // The HasDNumber update runs before the select, as in the previous step. This string has
            // no trailing newline, so the next line must supply the separator.
            this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
            this._commandLine += "\n";
            this._commandLine += "	Exec SelectEmployeeByID @ActorID\n";
            this._commandLine += "COMMIT TRAN\n";
            DBSP.CommandLine = this._commandLine;

            return DBSP;
        }

        /// <summary>
        /// This is the last range, Opus71 build 1856 to 1870, and it adds WorkPeriodNoBusiness to
        /// the employee row.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus71, 1856, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1870)]
        public SP InsertEmployee1870()
        {

            // Like every other method, it creates a fresh SP and rebuilds the whole script from an
            // empty field.
            SP DBSP = new SP("InsertEmployee", OpusAppVer.Opus71, 1856, "", OpusAppVer.Opus71, 1870);
            this._commandLine = "";

            this._commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            this._commandLine += "(	\n";
            this._commandLine += "	@EmployeeLicenseID int,\n";
            this._commandLine += "	@EmployeeNo int,\n";
            this._commandLine += "	@OptionalEmployeeNo int,\n";
            this._commandLine += "	@PrescriptionID VarChar(20),\n";
            this._commandLine += "	@EmployeeType tinyint,\n";
            this._commandLine += "	@RegQuitted smalldatetime,\n";
            this._commandLine += "	@BirthDate smalldatetime,\n";
            this._commandLine += "	@Active bit,\n";
            this._commandLine += "	@Notes varchar(2000),\n";
            this._commandLine += "	@FirstName varchar(50),\n";
            this._commandLine += "	@LastName varchar(50),\n";
            this._commandLine += "	@Title varchar(20),\n";
            this._commandLine += "	@Initials varchar(5),\n";
            this._commandLine += "	@RegDate smalldatetime = null,\n";
            this._commandLine += "	@RevDate smalldatetime = null,\n";
            this._commandLine += "	@ActiveLicense bit,\n";
            this._commandLine += "	@Colour int,\n";
            this._commandLine += "	@Pride1Emp_ID int,\n";
            this._commandLine += "	@Pride2Emp_ID int,\n";
            this._commandLine += "	@RecallMinutes int,\n";
            this._commandLine += "	@Home varchar(30), \n";
            this._commandLine += "	@Work varchar(30), \n";
            this._commandLine += "	@Fax varchar(30), \n";
            this._commandLine += "	@Mobile varchar(30), \n";
            this._commandLine += "	@Address1 varchar(50),\n";
            this._commandLine += "	@Address2 varchar(50),\n";
            this._commandLine += "	@PostalCode varchar(10),\n";
            this._commandLine += "	@City varchar(50),\n";
            this._commandLine += "	@MunicipalityCode varchar(4),\n";
            this._commandLine += "	@AddressDiffer bit,\n";
            this._commandLine += "	@AccountNumber VarChar(20),\n";
            this._commandLine += "	@AccountType smallint,\n";
            this._commandLine += "	@PersonalNo varchar(40),\n";
            this._commandLine += "	@Sex tinyint,\n";
            this._commandLine += "	@Profession varchar(50),\n";
            this._commandLine += "	@Email varchar(50),\n";
            this._commandLine += "	@CompanyName varchar(50),\n";
            this._commandLine += "	@OrgNo varchar(50),\n";
            this._commandLine += "	@ProviderID VarChar(20),\n";
            this._commandLine += "	@MaxRecEachDay tinyint,\n";
            this._commandLine += "	@AppDisplProvider bit,\n";
            this._commandLine += "	@AppDisplDuration bit,\n";
            this._commandLine += "	@Specialist int,\n";
            this._commandLine += "	@ServicePermission bit,\n";
            this._commandLine += "	@Country varchar(2),\n";
            this._commandLine += "	@EmailExtranet VarChar(300)\n";
            this._commandLine += "	,@HasDNumber bit\n";
            // WorkPeriodNoBusiness has no default value, so callers must still pass it. They may
            // pass null, which the check added below turns into 0.
            this._commandLine += "	,@WorkPeriodNoBusiness bit\n";
            this._commandLine += ")\n";
            this._commandLine += "AS SET NOCOUNT OFF;\n";
            this._commandLine += "\n";
            this._commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            this._commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // A null WorkPeriodNoBusiness is replaced with 0 before the transaction starts. For
            // example, passing NULL stores 0 in EmployeeActor, while passing 1 stores 1.
            this._commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
            this._commandLine += "\n";
            this._commandLine += "SET XACT_ABORT ON\n";
            this._commandLine += "BEGIN TRAN\n";
            this._commandLine += "	Declare @ActorID int \n";
            this._commandLine += "\n";
            this._commandLine += "\n";
            this._commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            this._commandLine += "	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            this._commandLine += "	set @ActorID = @@Identity\n";
            this._commandLine += "\n";
            // WorkPeriodNoBusiness is added as the final column of the EmployeeActor insert,
            // matched by @WorkPeriodNoBusiness at the end of the VALUES list.
            this._commandLine += "	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness)\n";
            this._commandLine += "	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness);\n";
            this._commandLine += "\n";
            this._commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            this._commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            this._commandLine += "	end\n";
            this._commandLine += "\n";
            // The HasDNumber update runs before the returned record is read. This string has no
            // trailing newline, so the following line must supply it.
            this._commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
            this._commandLine += "\n";
            // The returned record is read after both inserts, the optional address and the
            // HasDNumber update, so it reflects all of them.
            this._commandLine += "	Exec SelectEmployeeByID @ActorID\n";
            this._commandLine += "COMMIT TRAN\n";
            DBSP.CommandLine = this._commandLine;

            // The caller receives an SP holding the complete script for this range. _commandLine
            // still holds the same text until the next method in this class resets it.
            return DBSP;
        }


    }
    }
