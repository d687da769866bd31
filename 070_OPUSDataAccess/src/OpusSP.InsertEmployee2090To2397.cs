/*
 * Builds successive versions of the SQL Server script that creates dbo.InsertEmployee, with one
 * method per version range, each returning an SP whose CommandLine holds the full CREATE PROCEDURE
 * text. Every method clears and then appends to the shared _commandLine field, so one instance
 * must not run two of these builds at the same time. The ranges chain, each method's end build
 * being the next one's start: 1870 to 2090, 2090 to 2379, 2379 to 2388 and 2388 to 2397. In every
 * version one transaction inserts a MainActor row, an EmployeeActor row keyed by its new identity
 * and an optional Address row, then sets HasDNumber and returns the employee through
 * SelectEmployeeByID.
 */
using System;

using OPUS.Main;


namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The attribute repeats the procedure name and the version range passed to the SP
        /// constructor below, Opus71 1870 to Opus71 2090, so the two must be changed together.
        /// </summary>
        [OpusDBAttribute("InsertEmployee", 170, OpusAppVer.Opus71, 1870, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2090)]
        public SP InsertEmployee2090()
        {
            // The constructor receives the same name and range as the attribute: the start version
            // and build first, then the end version and build.
            SP e = new SP("InsertEmployee", OpusAppVer.Opus71, 1870, "", OpusAppVer.Opus71, 2090);

            // _commandLine is a class field that every append below builds on, so it is cleared
            // first; without this, text left from an earlier build would come before CREATE
            // PROCEDURE.
            _commandLine = "";
            // The script uses CREATE, not ALTER, so running it against a database that already
            // holds dbo.InsertEmployee raises an error.
            _commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            // Every parameter except @RegDate and @RevDate has no default, so each EXEC must pass
            // it, although NULL is accepted as a value.
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@OptionalEmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(6),\n";
            // The null defaults let callers leave out @RegDate and @RevDate, and the body below
            // replaces a null with the current time.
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
            _commandLine += "\t@MaxRecEachDay tinyint,\n";
            _commandLine += "\t@AppDisplProvider bit,\n";
            _commandLine += "\t@AppDisplDuration bit,\n";
            _commandLine += "\t@Specialist int,\n";
            _commandLine += "\t@ServicePermission bit,\n";
            _commandLine += "\t@Country varchar(2),\n";
            _commandLine += "\t@EmailExtranet VarChar(300)\n";
            // @HasDNumber is not in the MainActor insert column list; it is written by the
            // separate UPDATE near the end of the body.
            _commandLine += "\t,@HasDNumber bit\n";
            _commandLine += "\t,@WorkPeriodNoBusiness bit\n";
            _commandLine += ")\n";
            // With NOCOUNT off, a rows-affected message is sent for each INSERT and UPDATE ahead
            // of the result set from SelectEmployeeByID.
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            // Example: a caller that omits @RegDate gets getDate() stored, converted to
            // smalldatetime and so rounded to the minute, while a supplied date is kept as given.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // @WorkPeriodNoBusiness has no default and must be passed, but a NULL becomes 0 before
            // the EmployeeActor insert; @HasDNumber gets no such step, so a NULL there stays NULL.
            _commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
            _commandLine += "\n";
            // With XACT_ABORT on, a runtime error in any later statement rolls back the whole
            // transaction, so a failed EmployeeActor or Address insert leaves no MainActor row
            // behind.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // ActorType and CreationType get the fixed literals -10 and 1 instead of parameters.
            // Columns and values are matched by position, so a column added to one list must go in
            // the same place in the other.
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            // @@Identity reports the last identity produced in the session in any scope, so this
            // line must stay directly after the MainActor insert. Placed after another insert, it
            // could return that insert's value instead.
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            // The employee is stored as two rows that share one key: the EmployeeActor row reuses
            // the ActorID just created in MainActor.
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness)\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness);\n";
            _commandLine += "\n";
            // An Address row is written only when at least one of these four fields is non-null.
            // For example, with only @City set, the row is still inserted with the other three
            // left null.
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // @MunicipalityCode and @AddressDiffer are stored only when the row is created; either
            // one set alone does not cause an insert. Priority is always written as 1.
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // The UPDATE finds the new row through @ActorID. This string has no trailing newline,
            // so the separate "\n" append below is what ends the statement's line.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
            _commandLine += "\n";
            // SelectEmployeeByID runs inside the open transaction, so it sees the rows just
            // inserted, and its result set is what the caller reads back from InsertEmployee.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            // The commit comes after the select, so if the select raises a runtime error,
            // XACT_ABORT also undoes the inserts.
            _commandLine += "COMMIT TRAN\n";

            // The finished text is copied into the SP object. Nothing is executed against a
            // database here.
            e.CommandLine = _commandLine;

            return e;
        }

        /// <summary>
        /// Range Opus71 2090 to 2379, starting where InsertEmployee2090 ends.
        /// </summary>
        [OpusDBAttribute("InsertEmployee", 170, OpusAppVer.Opus71, 2090, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2379)]
        public SP InsertEmployee2379()
        {
            // The start build 2090 equals the end build of the previous method, which keeps the
            // chain of ranges unbroken.
            SP e = new SP("InsertEmployee", OpusAppVer.Opus71, 2090, "", OpusAppVer.Opus71, 2379);

            // The same reset of the shared field is needed here, since _commandLine still holds
            // the text of any earlier build.
            _commandLine = "";
            // The script from here to COMMIT TRAN matches InsertEmployee2090 exactly; only the
            // version range differs.
            _commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@OptionalEmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(6),\n";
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
            _commandLine += "\t@MaxRecEachDay tinyint,\n";
            _commandLine += "\t@AppDisplProvider bit,\n";
            _commandLine += "\t@AppDisplDuration bit,\n";
            _commandLine += "\t@Specialist int,\n";
            _commandLine += "\t@ServicePermission bit,\n";
            _commandLine += "\t@Country varchar(2),\n";
            _commandLine += "\t@EmailExtranet VarChar(300)\n";
            _commandLine += "\t,@HasDNumber bit\n";
            _commandLine += "\t,@WorkPeriodNoBusiness bit\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            // The null-to-getDate() handling for the two dates works as in the earlier version and
            // runs before the transaction starts.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            // As before, the identity must be read before the EmployeeActor insert, which could
            // change @@Identity.
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness)\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness);\n";
            _commandLine += "\n";
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
            _commandLine += "\n";
            // The new employee is returned from inside the transaction, as in the version above.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            _commandLine += "COMMIT TRAN\n";

            // Assigning CommandLine only after the last append makes sure the SP gets the complete
            // script.
            e.CommandLine = _commandLine;

            return e;
        }
        /// <summary>
        /// Range Opus71 2379 to 2388, the first version whose parameter list and EmployeeActor
        /// columns differ from the 2090 text.
        /// </summary>
        [OpusDBAttribute("InsertEmployee", 170, OpusAppVer.Opus71, 2379, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2388)]
        public SP InsertEmployee2388()
        {
            // The start build 2379 matches the end build of InsertEmployee2379.
            SP e = new SP("InsertEmployee", OpusAppVer.Opus71, 2379, "", OpusAppVer.Opus71, 2388);

            // The reset prevents text from InsertEmployee2379 or an earlier build from carrying
            // over through the shared field.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@OptionalEmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(6),\n";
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
            _commandLine += "\t@MaxRecEachDay tinyint,\n";
            _commandLine += "\t@AppDisplProvider bit,\n";
            _commandLine += "\t@AppDisplDuration bit,\n";
            _commandLine += "\t@Specialist int,\n";
            _commandLine += "\t@ServicePermission bit,\n";
            _commandLine += "\t@Country varchar(2),\n";
            // @EmailExtranet now ends with a comma because new parameters follow it, not the
            // comma-first @HasDNumber line of the earlier versions.
            _commandLine += "\t@EmailExtranet VarChar(300),\n";
            // The two new parameters are NVarChar, unlike the varchar parameters above, so Unicode
            // characters in them are kept rather than converted to the database code page.
            _commandLine += "\t@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "\t@EPrescriptionPassword NVarChar(50),\n";
            // @WorkPeriodNoBusiness now comes before @HasDNumber, the reverse of the earlier
            // versions. Callers that pass arguments by position rather than by name must follow
            // the new order.
            _commandLine += "\t@WorkPeriodNoBusiness bit\n";
            _commandLine += "\t, @HasDNumber bit\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // This null-to-0 step still covers only @WorkPeriodNoBusiness; the two new parameters
            // have no defaults and are stored as passed, including NULL.
            _commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            // EPrescriptionUsername and EPrescriptionPassword are added at the end of both the
            // column list and the VALUES list, so their positions still line up.
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword )\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword );\n";
            _commandLine += "\n";
            // The address condition is the same as before; neither of the new parameters affects
            // whether an Address row is written.
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
            _commandLine += "\n";
            // The returned result set comes from SelectEmployeeByID, so whether the new columns
            // appear in it depends on that procedure, not on this insert.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            _commandLine += "COMMIT TRAN\n";

            // The SP returned carries the 2379 to 2388 range and this script.
            e.CommandLine = _commandLine;

            return e;
        }
        /// <summary>
        /// Range Opus71 2388 to 2397, the last in this chain, adding one more EmployeeActor column.
        /// </summary>
        [OpusDBAttribute("InsertEmployee", 170, OpusAppVer.Opus71, 2388, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2397)]
        public SP InsertEmployee2397()
        {
            // The start build 2388 equals the end build of InsertEmployee2388.
            SP e = new SP("InsertEmployee", OpusAppVer.Opus71, 2388, "", OpusAppVer.Opus71, 2397);

            // The same reset of the shared field is required before this build's appends.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@OptionalEmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(6),\n";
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
            _commandLine += "\t@MaxRecEachDay tinyint,\n";
            _commandLine += "\t@AppDisplProvider bit,\n";
            _commandLine += "\t@AppDisplDuration bit,\n";
            _commandLine += "\t@Specialist int,\n";
            _commandLine += "\t@ServicePermission bit,\n";
            _commandLine += "\t@Country varchar(2),\n";
            _commandLine += "\t@EmailExtranet VarChar(300),\n";
            _commandLine += "\t@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "\t@EPrescriptionPassword NVarChar(50),\n";
            // Decimal(9,2) holds up to nine digits with two after the point, so the largest value
            // is 9999999.99. A passed value such as 12.345 is rounded to 12.35, and a value above
            // the limit raises a conversion error.
            _commandLine += "\t@BudgetedHourlyRevenue Decimal(9,2),\n";
            // As in InsertEmployee2388, @WorkPeriodNoBusiness sits after the new parameter and
            // before the comma-first @HasDNumber, so positional callers must insert
            // @BudgetedHourlyRevenue at this point.
            _commandLine += "\t@WorkPeriodNoBusiness bit\n";
            _commandLine += "\t, @HasDNumber bit\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // @BudgetedHourlyRevenue gets no default or null replacement, so a NULL passed in is
            // stored as NULL.
            _commandLine += "if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            // BudgetedHourlyRevenue is the last column in both lists, matching
            // @BudgetedHourlyRevenue as the last value.
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue )\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword, @BudgetedHourlyRevenue );\n";
            _commandLine += "\n";
            // The Address insert is unchanged from the previous versions and still depends only on
            // the four address fields.
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // HasDNumber is still set by a separate UPDATE after the inserts rather than in the
            // MainActor insert.
            _commandLine += "   UPDATE MainActor SET HasDNumber = @HasDNumber WHERE ActorId = @ActorID";
            _commandLine += "\n";
            // The caller again receives the new employee from SelectEmployeeByID before the
            // transaction commits.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            _commandLine += "COMMIT TRAN\n";

            // Only after this assignment does the SP hold the complete 2388 to 2397 script.
            e.CommandLine = _commandLine;

            return e;
        }
    }
}
