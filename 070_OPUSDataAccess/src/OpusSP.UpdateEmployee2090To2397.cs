/*
 * Builds the SQL Server text of the dbo.UpdateEmployee stored procedure for four consecutive build
 * ranges of the Opus71 application version, and returns each text wrapped in an SP object along
 * with its version numbers. The OpusDB attribute on each method names the procedure and gives its
 * range. Each range starts at the build where the previous one ends: 1870–2090, 2090–2379,
 * 2379–2388 and 2388–2397. Each method clears the shared _commandLine field, appends the procedure
 * line by line and then copies the text to the SP's CommandLine, so nothing is executed here.
 * Every version checks the caller's timestamp against MainActor, updates MainActor, EmployeeActor
 * and Address inside one transaction, and ends by running SelectEmployeeByID; later versions add
 * parameters and EmployeeActor columns.
 */
using System;
using OPUS.Main;
using OPUS.DataAccess;


namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Updates an employee
        /// </summary>
        [OpusDB(
          OpusObjectName: "UpdateEmployee",
          MinCommandVersion: OpusAppVer.Opus71, MinCommandBuild: 1870,
          MaxCommandVersion: OpusAppVer.Opus71, MaxCommandBuild: 2090)]
        public SP UpdateEmployee2090()
        {
            // The procedure definition valid from build 1870 up to build 2090 of Opus71. The
            // modVer and expDBVer values passed here repeat the MinCommandBuild and
            // MaxCommandBuild of the attribute above, so a range change has to be made in both
            // places.
            SP sproc = new SP("UpdateEmployee",
              appVer: OpusAppVer.Opus71,
              modVer: 1870,
              description: "",
              expAppVer: OpusAppVer.Opus71,
              expDBVer: 2090);
            // _commandLine is a field of the class rather than a local, and every method appends
            // with +=. Without this reset, text left over from an earlier call on the same
            // instance would come first and the result would hold two CREATE statements. For the
            // same reason, two of these methods must not run at the same time on one instance.
            _commandLine = "";
            // CREATE PROCEDURE has to be the first statement in its batch, and it raises an error
            // if dbo.UpdateEmployee already exists. The text therefore only works where no
            // procedure of that name is present; the leading space does not matter.
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "\t@EmployeeID int,\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            // The caller must pass the stamp it read for the MainActor row. Only TS_MainActor is
            // compared, so the EmployeeActor and Address rows carry no check of their own.
            _commandLine += "\t@TS_Employee timestamp, \n";
            _commandLine += "\t@EmployeeNo int, \n";
            _commandLine += "\t@OptionalEmployeeNo int, \n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime, \n";
            _commandLine += "\t@Active bit, \n";
            _commandLine += "\t@Notes varchar(2000), \n";
            _commandLine += "\t@FirstName varchar(50), \n";
            _commandLine += "\t@LastName varchar(50), \n";
            _commandLine += "\t@Title varchar(20), \n";
            // Varchar parameters silently cut longer values to their declared length. For example,
            // "ABCDEFG" passed as @Initials is stored as "ABCDEF", with no error.
            _commandLine += "\t@Initials varchar(6), \n";
            _commandLine += "\t@ActiveLicense bit,\n";
            // @RevDate is the only parameter with a default. Every other parameter, including the
            // two added after @EmailExtranet, must be supplied by the caller, or SQL Server raises
            // an error before the body runs.
            _commandLine += "\t@RevDate smalldatetime = null,\n";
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
            // Tinyint accepts only 0 to 255, so a value of 256 for @Sex, @EmployeeType or
            // @MaxRecEachDay fails with an arithmetic overflow before any update.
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
            _commandLine += "\t@Country VarChar(2),\n";
            _commandLine += "\t@EmailExtranet VarChar(300)\n";
            // In this version @HasDNumber comes before @WorkPeriodNoBusiness. Callers that pass
            // parameters by position depend on this order, which the 2388 and later versions
            // reverse.
            _commandLine += "\t,@HasDNumber bit\n";
            _commandLine += "\t,@WorkPeriodNoBusiness bit\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            // With NOCOUNT off, the count of rows affected by each UPDATE and INSERT is sent back
            // to the client ahead of the final result set.
            _commandLine += "\tSET NOCOUNT OFF; \n";
            // getDate() is stored in smalldatetime, which keeps only whole minutes. A call at
            // 10:15:40 therefore records 10:16. A caller-supplied @RevDate is kept unchanged,
            // within the smalldatetime range ending in 2079.
            _commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // All writes between here and Commit run in one transaction. A failing statement
            // inside it does not reach the commit in the usual way, so the row updates are grouped
            // rather than applied one by one.
            _commandLine += "\tBEGIN TRAN\n";
            // This IF opens a BEGIN/END block, so it governs the MainActor UPDATE, the EmployeeActor
            // update and the Address step below; none of them runs unless the timestamp matched.
            _commandLine += "   \tif EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "\t\tUPDATE    MainActor \n";
            // Every listed column is overwritten with its parameter, including nulls. There is no
            // keep-the-old-value path, so a caller has to send the current values of fields it
            // does not mean to change.
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            // This fragment ends in a space with no newline. The tab that opens the WHERE line
            // keeps "@HasDNumber" and "WHERE" apart, so the UPDATE still parses as one statement.
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "\t\tWHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // The employee columns live in EmployeeActor, keyed by the same ActorID. If no
            // EmployeeActor row exists for @EmployeeID, this UPDATE affects zero rows and raises
            // no error.
            _commandLine += "\t\tUPDATE    EmployeeActor\n";
            _commandLine += "\t\tSET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness\n";
            _commandLine += "\t\tWHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // This step is still inside the timestamp block despite its indentation. If a row
            // exists, the UPDATE below sets every Address row with this Actor_ID. If the employee
            // has two address rows, both receive the same values.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "\t\tend\n";
            // A new address row is created only when at least one of Address1, Address2,
            // PostalCode or City is non-null. For example, a call where only @MunicipalityCode and
            // @AddressDiffer are set, and no row exists yet, inserts nothing.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The inserted row always gets Priority 1 and an empty Name, and it links to the
            // employee through Actor_ID.
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "\tend\n";
            // This end closes the timestamp block. Moving it above the Address step would let the
            // address be written even when the stamp did not match.
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // The commit runs whether or not the stamp matched. On a mismatch, an empty
            // transaction is committed and no error is raised; only the rows-affected counts show
            // that nothing changed.
            _commandLine += "\tCommit tran\n";
            // This runs after the commit and on both paths, so the caller receives the stored row
            // whether or not the update was applied.
            _commandLine += "\tExec SelectEmployeeByID @EmployeeID\n";
            // The finished text is handed to the SP object, and the method returns without running
            // anything.
            sproc.CommandLine = _commandLine;
            return sproc;
        }
        /// <summary>
        /// Updates an employee
        /// </summary>
        [OpusDB(
          OpusObjectName: "UpdateEmployee",
          MinCommandVersion: OpusAppVer.Opus71, MinCommandBuild: 2090,
          MaxCommandVersion: OpusAppVer.Opus71, MaxCommandBuild: 2379)]
        public SP UpdateEmployee2379()
        {
            // The definition for builds 2090 to 2379. Its parameters and statements match the
            // 1870–2090 version, and the text differs only in where one blank line falls before
            // the closing end.
            SP sproc = new SP("UpdateEmployee",
              appVer: OpusAppVer.Opus71,
              modVer: 2090,
              description: "",
              expAppVer: OpusAppVer.Opus71,
              expDBVer: 2379);
            // Resets the shared buffer so that this method's text does not follow the output of an
            // earlier call on the same instance.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "\t@EmployeeID int,\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            // As in the earlier version, this stamp is compared only with TS_MainActor. A stale
            // value makes the whole block below do nothing.
            _commandLine += "\t@TS_Employee timestamp, \n";
            _commandLine += "\t@EmployeeNo int, \n";
            _commandLine += "\t@OptionalEmployeeNo int, \n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime, \n";
            _commandLine += "\t@Active bit, \n";
            _commandLine += "\t@Notes varchar(2000), \n";
            _commandLine += "\t@FirstName varchar(50), \n";
            _commandLine += "\t@LastName varchar(50), \n";
            _commandLine += "\t@Title varchar(20), \n";
            _commandLine += "\t@Initials varchar(6), \n";
            _commandLine += "\t@ActiveLicense bit,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\n";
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
            // PostalCode is limited to 10 characters. A longer value is cut silently, and the
            // insert test below treats even an empty string as present, because it checks for null
            // only.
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
            _commandLine += "\t@Country VarChar(2),\n";
            _commandLine += "\t@EmailExtranet VarChar(300)\n";
            _commandLine += "\t,@HasDNumber bit\n";
            _commandLine += "\t,@WorkPeriodNoBusiness bit\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "\tSET NOCOUNT OFF; \n";
            // smalldatetime rounding applies here as well, both to getDate() and to any value the
            // caller passes.
            _commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "\tBEGIN TRAN\n";
            // As in the earlier version, the timestamp check protects the MainActor UPDATE and
            // every step after it up to the commit.
            _commandLine += "   \tif EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "\t\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "\t\tWHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE    EmployeeActor\n";
            _commandLine += "\t\tSET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness\n";
            _commandLine += "\t\tWHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // The Address existence test matches on Actor_ID alone. Whichever branch runs, it
            // applies to this employee only.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "\t\tend\n";
            // The insert runs only when no address row exists and one of the four main address
            // fields is non-null. MunicipalityCode and AddressDiffer alone never cause an insert.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // This end closes the timestamp block that opened after BEGIN TRAN. The blank line
            // before it only affects layout.
            _commandLine += "\tend\n";
            _commandLine += "\tCommit tran\n";
            // SelectEmployeeByID runs on both the matched and unmatched paths, after the
            // transaction has been committed.
            _commandLine += "\tExec SelectEmployeeByID @EmployeeID\n";
            sproc.CommandLine = _commandLine;
            return sproc;
        }
        /// <summary>
        /// Updates an employee
        /// </summary>
        [OpusDB(
          OpusObjectName: "UpdateEmployee",
          MinCommandVersion: OpusAppVer.Opus71, MinCommandBuild: 2379,
          MaxCommandVersion: OpusAppVer.Opus71, MaxCommandBuild: 2388)]
        public SP UpdateEmployee2388()
        {
            // The definition for builds 2379 to 2388. It adds @EPrescriptionUsername and
            // @EPrescriptionPassword, which are written to EmployeeActor, and moves @HasDNumber to
            // the last position in the parameter list.
            SP sproc = new SP("UpdateEmployee",
              appVer: OpusAppVer.Opus71,
              modVer: 2379,
              description: "",
              expAppVer: OpusAppVer.Opus71,
              expDBVer: 2388);
            // Clears the shared buffer before building, as every method here does.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "\t@EmployeeID int,\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@TS_Employee timestamp, \n";
            _commandLine += "\t@EmployeeNo int, \n";
            _commandLine += "\t@OptionalEmployeeNo int, \n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime, \n";
            _commandLine += "\t@Active bit, \n";
            _commandLine += "\t@Notes varchar(2000), \n";
            _commandLine += "\t@FirstName varchar(50), \n";
            _commandLine += "\t@LastName varchar(50), \n";
            _commandLine += "\t@Title varchar(20), \n";
            _commandLine += "\t@Initials varchar(6), \n";
            _commandLine += "\t@ActiveLicense bit,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\n";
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
            _commandLine += "\t@Country VarChar(2),\n";
            _commandLine += "\t@EmailExtranet VarChar(300),\n";
            // These two parameters are NVarChar, unlike the varchar text fields, so they keep
            // Unicode characters. Values longer than 50 characters are cut silently.
            _commandLine += "\t@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "\t@EPrescriptionPassword NVarChar(50),\n";
            // From here on @WorkPeriodNoBusiness comes before @HasDNumber, the reverse of the two
            // earlier versions. Positional callers must match the order that belongs to their
            // build.
            _commandLine += "\t@WorkPeriodNoBusiness bit\n";
            _commandLine += "\t, @HasDNumber bit\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "\tSET NOCOUNT OFF; \n";
            // Only a null @RevDate is replaced with the current time; any non-null value is stored
            // as given.
            _commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "\tBEGIN TRAN\n";
            // As before, every step up to the commit depends on this timestamp match.
            _commandLine += "   \tif EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "\t\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "\t\tWHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE    EmployeeActor\n";
            // Both new columns are overwritten on every matched call. Passing null for either
            // clears what was stored, like every other column in this SET list.
            _commandLine += "\t\tSET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword \n";
            _commandLine += "\t\tWHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "\t\tend\n";
            // Only the four address text fields decide whether a missing address row is created.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tend\n";
            _commandLine += "\tCommit tran\n";
            // On a timestamp mismatch, this still returns the stored row, including the
            // e-prescription columns as they were.
            _commandLine += "\tExec SelectEmployeeByID @EmployeeID\n";
            sproc.CommandLine = _commandLine;
            return sproc;
        }
        /// <summary>
        /// Updates an employee
        /// </summary>
        [OpusDB(
          OpusObjectName: "UpdateEmployee",
          MinCommandVersion: OpusAppVer.Opus71, MinCommandBuild: 2388,
          MaxCommandVersion: OpusAppVer.Opus71, MaxCommandBuild: 2397)]
        public SP UpdateEmployee2397()
        {
            // The definition for builds 2388 to 2397. It matches the 2379–2388 version but adds
            // @BudgetedHourlyRevenue, which is stored on EmployeeActor.
            SP sproc = new SP("UpdateEmployee",
              appVer: OpusAppVer.Opus71,
              modVer: 2388,
              description: "",
              expAppVer: OpusAppVer.Opus71,
              expDBVer: 2397);
            // Resets the shared buffer so that only this version's text reaches the SP object.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "\t@EmployeeID int,\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@TS_Employee timestamp, \n";
            _commandLine += "\t@EmployeeNo int, \n";
            _commandLine += "\t@OptionalEmployeeNo int, \n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime, \n";
            _commandLine += "\t@Active bit, \n";
            _commandLine += "\t@Notes varchar(2000), \n";
            _commandLine += "\t@FirstName varchar(50), \n";
            _commandLine += "\t@LastName varchar(50), \n";
            _commandLine += "\t@Title varchar(20), \n";
            _commandLine += "\t@Initials varchar(6), \n";
            _commandLine += "\t@ActiveLicense bit,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\n";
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
            _commandLine += "\t@Country VarChar(2),\n";
            _commandLine += "\t@EmailExtranet VarChar(300),\n";
            _commandLine += "\t@EPrescriptionUsername NVarChar(50),\n";
            _commandLine += "\t@EPrescriptionPassword NVarChar(50),\n";
            // Decimal(9,2) allows seven digits before the point and two after, so the largest
            // value is 9999999.99. A value of 10000000.00 needs ten digits and fails with an
            // overflow before any update runs.
            _commandLine += "\t@BudgetedHourlyRevenue Decimal(9,2),\n";
            // The parameter order follows the 2388 version, with the new revenue parameter placed
            // just before @WorkPeriodNoBusiness. Positional callers must insert it there.
            _commandLine += "\t@WorkPeriodNoBusiness bit\n";
            _commandLine += "\t, @HasDNumber bit\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "\tSET NOCOUNT OFF; \n";
            _commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "\tBEGIN TRAN\n";
            // Every step up to the commit depends on this check. The revenue figure on EmployeeActor
            // is saved only if the timestamp matches.
            _commandLine += "   \tif EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "\t\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "\t\tWHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\t\tUPDATE    EmployeeActor\n";
            // BudgetedHourlyRevenue is written alongside the e-prescription columns in the same
            // statement. A null argument clears the stored figure.
            _commandLine += "\t\tSET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, BudgetedHourlyRevenue = @BudgetedHourlyRevenue \n";
            _commandLine += "\t\tWHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // If the employee has an address row, every row for that Actor_ID is updated.
            // Otherwise the insert branch below may add one.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The new row always takes Priority 1 and an empty Name.
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // This closes the timestamp block, so the Address step stays conditional on the stamp
            // match.
            _commandLine += "\tend\n";
            _commandLine += "\tCommit tran\n";
            // This runs after the commit on both paths, so the caller always receives the employee
            // as stored.
            _commandLine += "\tExec SelectEmployeeByID @EmployeeID\n";
            // The text is only stored on the SP object here; running it against a database happens
            // outside this method.
            sproc.CommandLine = _commandLine;
            return sproc;
        }
    }
}
