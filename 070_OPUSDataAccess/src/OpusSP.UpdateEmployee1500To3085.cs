/*
 * Builds the T-SQL text of two stored procedures, UpdateEmployee in two successive forms and
 * UpdatePatient in one, and returns each inside a new SP object. Each method clears the shared
 * _commandLine field and appends the procedure text piece by piece. It then copies the result into
 * the SP's CommandLine and returns the SP, so the field keeps the last built text until another
 * method resets it. All three generated procedures open a transaction and compare the caller's
 * timestamp with MainActor.TS_MainActor. They overwrite the actor's rows only on a match, commit
 * either way, and then run a select procedure for the same ID.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// Describes the 2990 form of UpdateEmployee; the attribute and the SP constructor below
        /// carry the same procedure name and the same two version/build pairs, 2724 and 2990 under
        /// Opus71. The generated procedure writes one employee's values into MainActor,
        /// EmployeeActor and Address and replaces every column it lists, so a caller must pass the
        /// full record: a NULL argument clears that column rather than leaving it as it was.
        /// </summary>
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 2724, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2990)]
        public SP UpdateEmployee2990()
        {
            // Repeats the name and version/build pairs from the attribute; the two UpdateEmployee
            // methods chain, as this one ends at build 2990 where the next one begins.
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus71, 2724, "", OpusAppVer.Opus71, 2990);

     // _commandLine is a field shared by the methods of the class, so it must be emptied first;
     // without this reset the new text would be appended to the last procedure built, putting a
     // second CREATE PROCEDURE inside the first one's body, which the server rejects.
     _commandLine = "";
               // Uses CREATE rather than ALTER, so executing the text succeeds only while no
               // dbo.UpdateEmployee exists in the database; CREATE PROCEDURE must also be the
               // first statement of its batch, which the leading space does not affect.
               _commandLine = _commandLine + " CREATE PROCEDURE dbo.UpdateEmployee \n";
               _commandLine = _commandLine + "( \n";
               _commandLine = _commandLine + "\t@EmployeeID int,\n";
               _commandLine = _commandLine + "\t@EmployeeLicenseID int,\n";
               // SQL Server's timestamp type is rowversion, and the server changes a row's value
               // on every update. Only a value equal to the current TS_MainActor lets the writes
               // run, and any save made since the caller read the employee makes the caller's copy
               // stale.
               _commandLine = _commandLine + "\t@TS_Employee timestamp, \n";
               _commandLine = _commandLine + "\t@EmployeeNo int, \n";
               _commandLine = _commandLine + "\t@OptionalEmployeeNo VarChar(20), \n";
               _commandLine = _commandLine + "\t@PrescriptionID VarChar(20),\n";
               _commandLine = _commandLine + "\t@EmployeeType tinyint,\n";
               _commandLine = _commandLine + "\t@RegQuitted smalldatetime,\n";
               _commandLine = _commandLine + "\t@BirthDate smalldatetime, \n";
               _commandLine = _commandLine + "\t@Active bit, \n";
               // A string longer than a declared parameter length is cut to that length when the
               // procedure is called, so Notes keeps at most 2000 characters and each name at most
               // 50.
               _commandLine = _commandLine + "\t@Notes varchar(2000), \n";
               _commandLine = _commandLine + "\t@FirstName varchar(50), \n";
               _commandLine = _commandLine + "\t@LastName varchar(50), \n";
               _commandLine = _commandLine + "\t@Title varchar(20), \n";
               _commandLine = _commandLine + "\t@Initials varchar(6), \n";
               _commandLine = _commandLine + "\t@ActiveLicense bit,\n";
               // Defaults to NULL so callers may omit it; the body then replaces NULL with the
               // server's current time before any update runs.
               _commandLine = _commandLine + "\t@RevDate smalldatetime = null,\n";
               _commandLine = _commandLine + "\t@Colour int,\n";
               _commandLine = _commandLine + "\t@Pride1Emp_ID int,\n";
               _commandLine = _commandLine + "\t@Pride2Emp_ID int,\n";
               _commandLine = _commandLine + "\t@RecallMinutes int,\n";
               _commandLine = _commandLine + "\t@Home varchar(30), \n";
               _commandLine = _commandLine + "\t@Work varchar(30), \n";
               _commandLine = _commandLine + "\t@Fax varchar(30), \n";
               _commandLine = _commandLine + "\t@Mobile varchar(30), \n";
               _commandLine = _commandLine + "\t@Address1 varchar(50),\n";
               _commandLine = _commandLine + "\t@Address2 varchar(50),\n";
               _commandLine = _commandLine + "\t@PostalCode varchar(10),\n";
               _commandLine = _commandLine + "\t@City varchar(50),\n";
               _commandLine = _commandLine + "\t@MunicipalityCode varchar(4),\n";
               _commandLine = _commandLine + "\t@AddressDiffer bit,\n";
               _commandLine = _commandLine + "\t@AccountNumber VarChar(20),\n";
               _commandLine = _commandLine + "\t@AccountType smallint,\n";
               _commandLine = _commandLine + "\t@PersonalNo varchar(40),\n";
               _commandLine = _commandLine + "\t@Sex tinyint,\n";
               _commandLine = _commandLine + "\t@Profession varchar(50),\n";
               _commandLine = _commandLine + "\t@Email varchar(50),\n";
               _commandLine = _commandLine + "\t@CompanyName varchar(50),\n";
               _commandLine = _commandLine + "\t@OrgNo varchar(50),\n";
               _commandLine = _commandLine + "\t@ProviderID VarChar(20),\n";
               _commandLine = _commandLine + "\t@MaxRecEachDay tinyint,\n";
               _commandLine = _commandLine + "\t@AppDisplProvider bit,\n";
               _commandLine = _commandLine + "\t@AppDisplDuration bit,\n";
               _commandLine = _commandLine + "\t@Specialist int,\n";
               _commandLine = _commandLine + "\t@ServicePermission bit,\n";
               _commandLine = _commandLine + "\t@Country VarChar(2),\n";
               _commandLine = _commandLine + "\t@EmailExtranet VarChar(300),\n";
               _commandLine = _commandLine + "\t@EPrescriptionUsername NVarChar(50),\n";
               _commandLine = _commandLine + "\t@EPrescriptionPassword NVarChar(50),\n";
               // Decimal(9,2) keeps two decimals and seven integer digits: 1234.567 arrives as
               // 1234.57, while 10000000 or more does not fit and raises an arithmetic overflow
               // error instead of saving.
               _commandLine = _commandLine + "\t@BudgetedHourlyRevenue Decimal(9,2),\n";
               _commandLine = _commandLine + "\t@IndependentPractitioner BIT,\n";
               _commandLine = _commandLine + "\t@WorkPeriodNoBusiness bit,\n";
               // These three defaults do not mean unchanged: the EmployeeActor SET assigns them
               // unconditionally, so a call that omits them writes NULL to NationalRegistryId and
               // 1 to both ConcurrentWebBookings columns.
               _commandLine = _commandLine + "\t@NationalRegistryId varchar(31) = null, \n";
               _commandLine = _commandLine + "\t@ConcurrentWebBookingsProvider INT = 1,\n";
               _commandLine = _commandLine + "\t@ConcurrentWebBookingsResource INT = 1\n";
               // The parameter line before this one ends without a comma, so this line begins with
               // it. @HasDNumber has no default, so every call must supply it even though it
               // follows defaulted parameters; a call without it fails before the body runs.
               _commandLine = _commandLine + "\t, @HasDNumber bit\n";
               _commandLine = _commandLine + ") \n";
               _commandLine = _commandLine + "AS \n";
               // With NOCOUNT OFF the server reports a row count for each statement, so the caller
               // receives counts from the updates or the insert ahead of the output of the final
               // select.
               _commandLine = _commandLine + "\tSET NOCOUNT OFF; \n";
               // getDate() returns a datetime, and storing it in the smalldatetime @RevDate rounds
               // it to the minute: a save at 14:07:45 records 14:08. A RevDate passed by the
               // caller is kept as given.
               _commandLine = _commandLine + "\tif (@RevDate is null)  set @RevDate = getDate()\n";
               _commandLine = _commandLine + "\n";
               // The transaction opened here is committed after the timestamp block whether or not
               // the check matched, so the MainActor, EmployeeActor and Address changes become
               // visible together.
               _commandLine = _commandLine + "\tBEGIN TRAN\n";
               // The timestamp comparison guards the BEGIN/END block that follows it, which holds
               // the MainActor, EmployeeActor and Address statements. If @TS_Employee no longer
               // matches, none of them run.
               _commandLine = _commandLine + "   \tif EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee)\n";
               _commandLine = _commandLine + "\tbegin\n";
               _commandLine = _commandLine + "\t\tUPDATE    MainActor \n";
               // Overwrites MainActor's personal and contact columns, Home, Work, Fax and Mobile
               // included, with the arguments. The three literals form one string. The space after
               // @HasDNumber and the tabs before WHERE keep the two words apart; without them the
               // text would read @HasDNumberWHERE and the server would refuse to create the
               // procedure.
               _commandLine = _commandLine + "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet \n" +
                                                            "       , HasDNumber = @HasDNumber "  +
                                                             "\t\tWHERE     ActorID = @EmployeeID\n";
               _commandLine = _commandLine + "\n";
               // EmployeeActor has no timestamp test of its own and relies on the MainActor check.
               // If the employee has no EmployeeActor row, this UPDATE changes zero rows without
               // an error and the MainActor changes still commit.
               _commandLine = _commandLine + "\t\tUPDATE    EmployeeActor\n";
               _commandLine = _commandLine + "\t\tSET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, \n" +
               "\t\t      ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, BudgetedHourlyRevenue = @BudgetedHourlyRevenue, IndependentPractitioner = @IndependentPractitioner, NationalRegistryId = @NationalRegistryId, ConcurrentWebBookingsProvider = @ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource = @ConcurrentWebBookingsResource \n" +
               "\t\tWHERE   ActorID = @EmployeeID\n";
               _commandLine = _commandLine + "\n";
               // When the employee already has an Address row, the UPDATE below sets every Address
               // row with that Actor_ID to the same values, including NULLs passed for any of
               // them.
               _commandLine = _commandLine + "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
               _commandLine = _commandLine + "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
               _commandLine = _commandLine + "\t\tend\n";
               // Without an existing row, an address is created only if at least one of Address1,
               // Address2, PostalCode or City is not NULL. With Address1 set and the rest NULL a
               // row is inserted, while with only MunicipalityCode or AddressDiffer set nothing is
               // inserted.
               _commandLine = _commandLine + "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
               // The new row is written with Priority 1 and the employee ID as Actor_ID, so the
               // existence test above finds it on the next call and takes the update path.
               _commandLine = _commandLine + "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
               _commandLine = _commandLine + "\tend\n";
               _commandLine = _commandLine + "\n";
               // Closes the block entered only on a timestamp match; everything after it runs for
               // matching and stale calls alike.
               _commandLine = _commandLine + "\tend\n";
               // On a stale timestamp nothing was written, so this commit ends a transaction that
               // holds no changes.
               _commandLine = _commandLine + "\tCommit tran\n";
               // Runs after the commit, so it sees committed data. For example, two users load an
               // employee with timestamp A. The first saves, and the row moves to timestamp B. The
               // second still passes A, so nothing is written, and this select then reads the
               // first user's values and timestamp B.
               _commandLine = _commandLine + "\tExec SelectEmployeeByID @EmployeeID\n";

        // The SP receives the finished text; _commandLine keeps the same text until the next
        // method clears it.
        sp.CommandLine = _commandLine;
            return sp;          
        }

        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 2990, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3085)]
        public SP UpdateEmployee3085()
        {
            // Same procedure name as the 2990 form, with the start pair moved to 2990 and the end
            // pair to 3085, matching the attribute above.
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus71, 2990, "", OpusAppVer.Opus71, 3085);

     // Cleared for the same reason as in UpdateEmployee2990: the field is shared, and leftover
     // text would sit in front of this procedure.
     _commandLine = "";
               _commandLine = _commandLine + " CREATE PROCEDURE dbo.UpdateEmployee \n";
               _commandLine = _commandLine + "( \n";
               _commandLine = _commandLine + "\t@EmployeeID int,\n";
               _commandLine = _commandLine + "\t@EmployeeLicenseID int,\n";
               _commandLine = _commandLine + "\t@TS_Employee timestamp, \n";
               _commandLine = _commandLine + "\t@EmployeeNo int, \n";
               _commandLine = _commandLine + "\t@OptionalEmployeeNo VarChar(20), \n";
               _commandLine = _commandLine + "\t@PrescriptionID VarChar(20),\n";
               _commandLine = _commandLine + "\t@EmployeeType tinyint,\n";
               _commandLine = _commandLine + "\t@RegQuitted smalldatetime,\n";
               _commandLine = _commandLine + "\t@BirthDate smalldatetime, \n";
               _commandLine = _commandLine + "\t@Active bit, \n";
               _commandLine = _commandLine + "\t@Notes varchar(2000), \n";
               _commandLine = _commandLine + "\t@FirstName varchar(50), \n";
               _commandLine = _commandLine + "\t@LastName varchar(50), \n";
               _commandLine = _commandLine + "\t@Title varchar(20), \n";
               _commandLine = _commandLine + "\t@Initials varchar(6), \n";
               _commandLine = _commandLine + "\t@ActiveLicense bit,\n";
               _commandLine = _commandLine + "\t@RevDate smalldatetime = null,\n";
               _commandLine = _commandLine + "\t@Colour int,\n";
               _commandLine = _commandLine + "\t@Pride1Emp_ID int,\n";
               _commandLine = _commandLine + "\t@Pride2Emp_ID int,\n";
               _commandLine = _commandLine + "\t@RecallMinutes int,\n";
               _commandLine = _commandLine + "\t@Home varchar(30), \n";
               _commandLine = _commandLine + "\t@Work varchar(30), \n";
               _commandLine = _commandLine + "\t@Fax varchar(30), \n";
               _commandLine = _commandLine + "\t@Mobile varchar(30), \n";
               _commandLine = _commandLine + "\t@Address1 varchar(50),\n";
               _commandLine = _commandLine + "\t@Address2 varchar(50),\n";
               _commandLine = _commandLine + "\t@PostalCode varchar(10),\n";
               _commandLine = _commandLine + "\t@City varchar(50),\n";
               _commandLine = _commandLine + "\t@MunicipalityCode varchar(4),\n";
               _commandLine = _commandLine + "\t@AddressDiffer bit,\n";
               _commandLine = _commandLine + "\t@AccountNumber VarChar(20),\n";
               _commandLine = _commandLine + "\t@AccountType smallint,\n";
               _commandLine = _commandLine + "\t@PersonalNo varchar(40),\n";
               _commandLine = _commandLine + "\t@Sex tinyint,\n";
               _commandLine = _commandLine + "\t@Profession varchar(50),\n";
               _commandLine = _commandLine + "\t@Email varchar(50),\n";
               _commandLine = _commandLine + "\t@CompanyName varchar(50),\n";
               _commandLine = _commandLine + "\t@OrgNo varchar(50),\n";
               _commandLine = _commandLine + "\t@ProviderID VarChar(20),\n";
               _commandLine = _commandLine + "\t@MaxRecEachDay tinyint,\n";
               _commandLine = _commandLine + "\t@AppDisplProvider bit,\n";
               _commandLine = _commandLine + "\t@AppDisplDuration bit,\n";
               _commandLine = _commandLine + "\t@Specialist int,\n";
               _commandLine = _commandLine + "\t@ServicePermission bit,\n";
               _commandLine = _commandLine + "\t@Country VarChar(2),\n";
               _commandLine = _commandLine + "\t@EmailExtranet VarChar(300),\n";
               _commandLine = _commandLine + "\t@EPrescriptionUsername NVarChar(50),\n";
               _commandLine = _commandLine + "\t@EPrescriptionPassword NVarChar(50),\n";
               _commandLine = _commandLine + "\t@BudgetedHourlyRevenue Decimal(9,2),\n";
               _commandLine = _commandLine + "\t@IndependentPractitioner BIT,\n";
               _commandLine = _commandLine + "\t@WorkPeriodNoBusiness bit,\n";
               _commandLine = _commandLine + "\t@NationalRegistryId varchar(31) = null, \n";
               _commandLine = _commandLine + "\t@ConcurrentWebBookingsProvider INT = 1,\n";
               _commandLine = _commandLine + "\t@ConcurrentWebBookingsResource INT = 1\n";
               _commandLine = _commandLine + "\t, @HasDNumber bit\n";
               // @SfmAdmin also has no default, so a caller that passes only the parameters of the
               // 2990 form fails against this form until it supplies the flag.
               _commandLine = _commandLine + "\t, @SfmAdmin bit\n";
               _commandLine = _commandLine + ") \n";
               _commandLine = _commandLine + "AS \n";
               _commandLine = _commandLine + "\tSET NOCOUNT OFF; \n";
               // Same NULL-to-current-time rule as the 2990 form, with smalldatetime rounding the
               // time to the minute.
               _commandLine = _commandLine + "\tif (@RevDate is null)  set @RevDate = getDate()\n";
               _commandLine = _commandLine + "\n";
               _commandLine = _commandLine + "\tBEGIN TRAN\n";
               // As in UpdateEmployee2990, the timestamp check guards the whole BEGIN/END block.
               // The EmployeeActor and Address statements run only when it matches.
               _commandLine = _commandLine + "   \tif EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee)\n";
               _commandLine = _commandLine + "\tbegin\n";
               _commandLine = _commandLine + "\t\tUPDATE    MainActor \n";
               _commandLine = _commandLine + "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet \n" +
                                                            "       , HasDNumber = @HasDNumber " +
                                                             "\t\tWHERE     ActorID = @EmployeeID\n";
               _commandLine = _commandLine + "\n";
               _commandLine = _commandLine + "\t\tUPDATE    EmployeeActor\n";
               _commandLine = _commandLine + "\t\tSET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, \n" +
               "\t\t      ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness, EPrescriptionUsername = @EPrescriptionUsername, EPrescriptionPassword = @EPrescriptionPassword, BudgetedHourlyRevenue = @BudgetedHourlyRevenue, IndependentPractitioner = @IndependentPractitioner, NationalRegistryId = @NationalRegistryId, ConcurrentWebBookingsProvider = @ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource = @ConcurrentWebBookingsResource \n" +
                                                            "       , SfmAdmin = @SfmAdmin " +
               "\t\tWHERE   ActorID = @EmployeeID\n";
               _commandLine = _commandLine + "\n";
               // The address branch is identical to the 2990 form: it updates every existing
               // Address row of the employee, or inserts one only when one of the four address
               // fields is not NULL.
               _commandLine = _commandLine + "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
               _commandLine = _commandLine + "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
               _commandLine = _commandLine + "\t\tend\n";
               _commandLine = _commandLine + "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
               _commandLine = _commandLine + "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
               _commandLine = _commandLine + "\tend\n";
               _commandLine = _commandLine + "\n";
               _commandLine = _commandLine + "\tend\n";
               // Commits whether or not the timestamp matched; the select below then reads
               // committed data for the employee.
               _commandLine = _commandLine + "\tCommit tran\n";
               _commandLine = _commandLine + "\tExec SelectEmployeeByID @EmployeeID\n";

        sp.CommandLine = _commandLine;
            return sp;          
        }

        [OpusDB("UpdatePatient", 670, OpusAppVer.Opus60, 1404, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP UpdatePatient1500()
        {
            // Carries the same name and version/build pairs as the attribute, which here span two
            // application versions.
            SP sp = new SP("UpdatePatient", OpusAppVer.Opus60, 1404, "", OpusAppVer.Opus62, 1500);

     // Emptied first because _commandLine is shared with the other methods of the class.
     _commandLine = "";
          _commandLine = _commandLine + "CREATE PROCEDURE [dbo].[UpdatePatient]\n";
          _commandLine = _commandLine + "(\n";
          _commandLine = _commandLine + "\t@PatientID int,\n";
          // Compared with MainActor.TS_MainActor, the rowversion value the server changes on every
          // update of that row; only the MainActor row's value is tested, even though four more
          // tables are written.
          _commandLine = _commandLine + "\t@ts_Patient timestamp,\n";
          _commandLine = _commandLine + "\t@RespEmployee_ID int,\n";
          _commandLine = _commandLine + "\t@RespBusiness_ID int,\n";
          // Country, CompanyName and Profession default to NULL, so omitting them clears those
          // MainActor columns instead of keeping them.
          _commandLine = _commandLine + "\t@Country varchar(50) = null,\n";
          _commandLine = _commandLine + "\t@CustomerNo int,\n";
          _commandLine = _commandLine + "\t@CompanyName varchar(50) = null,\n";
          _commandLine = _commandLine + "\t@OrgNo varchar(50),\n";
          _commandLine = _commandLine + "\t@Title varchar(20),\n";
          _commandLine = _commandLine + "\t@FirstName varchar(50),\n";
          _commandLine = _commandLine + "\t@LastName varchar(50),\n";
          // Patient initials allow five characters, one fewer than the varchar(6) used by
          // UpdateEmployee; a sixth character is cut when the procedure is called.
          _commandLine = _commandLine + "\t@Initials varchar(5),\n";
          _commandLine = _commandLine + "\t@PersonalNo varchar(40),\n";
          _commandLine = _commandLine + "\t@Sex tinyint,\n";
          _commandLine = _commandLine + "\t@Active bit,\n";
          _commandLine = _commandLine + "\t@Quitted smalldatetime,\n";
          _commandLine = _commandLine + "\t@Moved smalldatetime,\n";
          _commandLine = _commandLine + "\t@Deceased smalldatetime,\n";
          _commandLine = _commandLine + "\t@Notes varchar(2000),\n";
          _commandLine = _commandLine + "\t@CreationType tinyint,\n";
          _commandLine = _commandLine + "\t@Profession varchar(50) = null,\n";
          _commandLine = _commandLine + "\t@HaveNBActor bit,\n";
          _commandLine = _commandLine + "\t@UpdateRegDate bit = 1,\n";
          _commandLine = _commandLine + "\t@UpdateRevDate bit = 1 ,\n";
          _commandLine = _commandLine + "\t@Protected bit,\n";
          _commandLine = _commandLine + "\t@Email varchar(50),\n";
          _commandLine = _commandLine + "\t@Anestesia bit,\n";
          _commandLine = _commandLine + "\t@BirthDate smalldatetime,\n";
          _commandLine = _commandLine + "\t@SMS bit,\n";
          _commandLine = _commandLine + "\t@Address1 varchar(50),\n";
          _commandLine = _commandLine + "\t@Address2 varchar(50),\n";
          _commandLine = _commandLine + "\t@PostalCode varchar(10),\n";
          _commandLine = _commandLine + "\t@City varchar(50),\t\n";
          _commandLine = _commandLine + "\t@MunicipalityCode varchar(4),\n";
          _commandLine = _commandLine + "\t@AddressDiffer bit,\n";
          // In this procedure Home, Work, Fax and Mobile feed Phone rows, not MainActor columns;
          // each maps to one PhoneType_ID in the blocks below.
          _commandLine = _commandLine + "\t@Home varchar(30), \n";
          _commandLine = _commandLine + "\t@Work varchar(30), \n";
          _commandLine = _commandLine + "\t@Fax varchar(30), \n";
          _commandLine = _commandLine + "\t@Mobile varchar(30), \n";
          _commandLine = _commandLine + "\t@NBHealth bit,\n";
          _commandLine = _commandLine + "\t@BoxNo varchar(5),\n";
          _commandLine = _commandLine + "\t@OrthoRecord bit,\n";
          _commandLine = _commandLine + "\t@OrthoRetention bit,\n";
          _commandLine = _commandLine + "\t@OrthoRetDate smalldatetime,\n";
          _commandLine = _commandLine + "\t@OrthoActive bit,\n";
          _commandLine = _commandLine + "\t@OrthoActiveDate smalldatetime,\n";
          _commandLine = _commandLine + "\t@EconomicResp_ID int,\n";
          _commandLine = _commandLine + "\t@ShowPhone_ID int,\n";
          _commandLine = _commandLine + "\t@AccountNumber VarChar(20),\n";
          _commandLine = _commandLine + "\t@SocialSecurityOfficeNo VarChar(16),\n";
          _commandLine = _commandLine + "\t@PassportNo VarChar(50),\n";
          _commandLine = _commandLine + "\t@EUCertificateNo VarChar(50)\n";
          _commandLine = _commandLine + ")\n";
          _commandLine = _commandLine + "AS\n";
          _commandLine = _commandLine + "\tSET NOCOUNT OFF;\n";
          // XACT_ABORT ON makes any run-time error roll back the whole open transaction and stop
          // the procedure, so a failure in a later table also undoes the earlier updates.
          _commandLine = _commandLine + "\tSET XACT_ABORT ON\n";
          _commandLine = _commandLine + "\tBEGIN TRAN\n";
          // As in UpdateEmployee, the begin on the next line and the end on line 363 make
          // the timestamp check cover every update below. If @ts_Patient does not match, no table
          // is touched, but the commit and the select still run.
          _commandLine = _commandLine + "\tif EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
          _commandLine = _commandLine + "\tbegin\n";
          _commandLine = _commandLine + "\t         UPDATE    MainActor\n";
          // RevDate is set to the server's current time here; unlike UpdateEmployee, this
          // procedure has no RevDate parameter.
          _commandLine = _commandLine + "\t\tSET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
          _commandLine = _commandLine + "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
          _commandLine = _commandLine + "\t\t       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber\n";
          _commandLine = _commandLine + "\t\tWHERE     ActorID = @PatientID;\n";
          _commandLine = _commandLine + "\t\t\n";
          _commandLine = _commandLine + "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
          _commandLine = _commandLine + "CHK_CustomerActor_Protected;*/\n";
          // CustomerActor takes the responsibility IDs, CustomerNo, Protected and
          // SocialSecurityOfficeNo; for a patient without a CustomerActor row this updates zero
          // rows.
          _commandLine = _commandLine + "\t\tUPDATE  CustomerActor\n";
          _commandLine = _commandLine + "\t\t\tSET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo\n";
          _commandLine = _commandLine + "\t\tWHERE ActorID = @PatientID; \t\n";
          _commandLine = _commandLine + "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
          _commandLine = _commandLine + "\n";
          _commandLine = _commandLine + "\t\tUPDATE  PatientActor\n";
          // Argument and column names differ here: @Quitted goes to RegQuitted, @Moved to
          // RegMoved, @Deceased to RegDeceased and @Anestesia to AnaesthesiaWanted, so renaming
          // one side means checking the other.
          _commandLine = _commandLine + "\t\t\tSET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
          _commandLine = _commandLine + "\t\t\t\tOrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
          _commandLine = _commandLine + "\t\t\t\tShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo\n";
          _commandLine = _commandLine + "\t\tWHERE ActorID = @PatientID; \t\n";
          _commandLine = _commandLine + "\n";
          // Same address rule as UpdateEmployee: all existing Address rows for the patient are
          // overwritten, including with NULLs.
          _commandLine = _commandLine + "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
          _commandLine = _commandLine + "\t             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
          _commandLine = _commandLine + "              end\n";
          // A missing address is created only when one of Address1, Address2, PostalCode or City
          // is not NULL; MunicipalityCode and AddressDiffer alone do not create a row.
          _commandLine = _commandLine + "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
          _commandLine = _commandLine + "\t             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\n";
          // Each phone block pairs one PhoneType_ID with one argument, here 2 with @Home, and
          // picks one of four outcomes. If a row exists and a value is given, DisplayedNumber is
          // updated. If a row exists and the value is NULL, the row is deleted. If no row exists,
          // a given value is inserted and NULL does nothing.
          _commandLine = _commandLine + "             if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @PatientID) begin\n";
          _commandLine = _commandLine + "             if (NOT @Home IS NULL) begin\n";
          _commandLine = _commandLine + "\t\tUPDATE Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @PatientID\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\telse\n";
          _commandLine = _commandLine + "\tbegin\n";
          // Removes every type 2 Phone row of the patient, so a NULL @Home clears the home number
          // entirely rather than blanking it.
          _commandLine = _commandLine + "\t\tDELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 2\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "             else begin\n";
          _commandLine = _commandLine + "\tif (NOT @Home IS NULL)  begin\n";
          // The new phone row gets Priority 1; the update and delete above select rows by Actor_ID
          // and PhoneType_ID only.
          _commandLine = _commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Home, 2, 1)\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\n";
          // PhoneType_ID 4 follows the same four cases with @Mobile. For example, a stored mobile
          // row with @Mobile NULL is deleted, and with no stored row a given @Mobile is inserted
          // with Priority 1.
          _commandLine = _commandLine + "             if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @PatientID) begin\n";
          _commandLine = _commandLine + "\tif (NOT @Mobile IS NULL)\n";
          _commandLine = _commandLine + "\t\tbegin\n";
          _commandLine = _commandLine + "\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @PatientID\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\telse\n";
          _commandLine = _commandLine + "\t\tbegin\n";
          _commandLine = _commandLine + "\t\tDELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 4\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "else begin\n";
          _commandLine = _commandLine + "\tif (NOT @Mobile IS NULL)\n";
          _commandLine = _commandLine + "\tbegin\n";
          _commandLine = _commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Mobile, 4, 1)\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\n";
          // PhoneType_ID 1 follows the same cases with @Work; the test for an existing row ignores
          // Priority, so any type 1 row of the patient counts.
          _commandLine = _commandLine + "if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @PatientID) begin\n";
          _commandLine = _commandLine + "\tif (NOT @Work IS NULL)\n";
          _commandLine = _commandLine + "\t\tbegin\n";
          _commandLine = _commandLine + "\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @PatientID\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\telse\n";
          _commandLine = _commandLine + "\t\tbegin\n";
          _commandLine = _commandLine + "\t\tDELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 1\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "else begin\n";
          _commandLine = _commandLine + "\tif (NOT @Work IS NULL)\n";
          _commandLine = _commandLine + "\tbegin\n";
          _commandLine = _commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Work, 1, 1)\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\n";
          // PhoneType_ID 3 follows the same cases with @Fax, the last of the four phone blocks
          // inside the timestamp block.
          _commandLine = _commandLine + "if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @PatientID) begin\n";
          _commandLine = _commandLine + "\tif (NOT @Fax IS NULL)\n";
          _commandLine = _commandLine + "\t\tbegin\n";
          _commandLine = _commandLine + "\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @PatientID\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\telse\n";
          _commandLine = _commandLine + "\t\tbegin\n";
          _commandLine = _commandLine + "\t\tDELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 3\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "else begin\n";
          _commandLine = _commandLine + "\tif (NOT @Fax IS NULL)\n";
          _commandLine = _commandLine + "\tbegin\n";
          _commandLine = _commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Fax, 3, 1)\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\tend\n";
          _commandLine = _commandLine + "\n";
          _commandLine = _commandLine + "\t\tend\n";
          _commandLine = _commandLine + "\t\n";
          // With XACT_ABORT ON, an error before this point has already rolled back the transaction
          // and ended the procedure. Reaching the commit therefore means every write in the block
          // succeeded or none was attempted.
          _commandLine = _commandLine + "\tCommit tran\n";
          _commandLine = _commandLine + "\n";
          // Runs after the commit, so on a stale @ts_Patient it reads the values another session
          // saved rather than the arguments of this call.
          _commandLine = _commandLine + "\tExec SelectPatientByID @PatientID\n";

        // Hands the finished UpdatePatient text to the SP returned below.
        sp.CommandLine = _commandLine;
            return sp;          
        }
    }
}
