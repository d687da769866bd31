/*
 * Supplies the successive definitions of the dbo.UpdateEmployee stored procedure, one method per
 * version step. Each method returns an SP object whose CommandLine holds the full CREATE PROCEDURE
 * text. Each method's OpusDB attribute and its SP constructor receive the same start and end pair.
 * Each step starts where the previous one ends: Opus70 1795 to 1802, 1802 to 1869, Opus70 1869 to
 * Opus71 1856, then Opus71 1856 to 1870. The text is built in the shared _commandLine field, which
 * is cleared first. Inside the SQL, a timestamp check decides whether MainActor, EmployeeActor and
 * Address are written, and SelectEmployeeByID runs at the end.
 */
using System.Linq;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region =================================
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus70, 1795, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1802)]
        public SP UpdateEmployee1802()
        {
            // The constructor receives the same name and version pair as the attribute above. When
            // a step's range changes, both places have to be edited together, or they will carry
            // different ranges.
            SP spInfo = new SP("UpdateEmployee", OpusAppVer.Opus70, 1795, "", OpusAppVer.Opus70, 1802);

            // _commandLine is a class field shared by every method here, so it is emptied before
            // appending. Without this, the new text would be added after whatever the last call
            // left behind.
            _commandLine = "";
            // Because the text uses CREATE PROCEDURE rather than ALTER, SQL Server rejects it if a
            // procedure named dbo.UpdateEmployee already exists when it runs.
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            // @TS_Employee carries the row version the caller read earlier. It is only compared
            // against MainActor.TS_MainActor and is never written.
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo int, \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(5), \n";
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
            // @EmailExtranet is the last parameter and has no trailing comma, so any parameter
            // added after it has to bring its own separating comma.
            _commandLine += "	@EmailExtranet VarChar(300)\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, the rows-affected messages of each UPDATE and INSERT go back to
            // the client ahead of the output of the final Exec.
            _commandLine += "	SET NOCOUNT OFF; \n";
            // An omitted or null @RevDate falls back to the server clock. Because smalldatetime
            // keeps whole minutes, a call at 14:07:31 is stored in MainActor.RevDate as 14:08.
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // The transaction groups the MainActor, EmployeeActor and Address writes so that they
            // are committed together at Commit tran.
            _commandLine += "	BEGIN TRAN\n";
            // This IF opens a BEGIN...END block, so the timestamp match guards the MainActor,
            // EmployeeActor and address steps together. None of them run when the timestamp no
            // longer matches.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "		UPDATE    MainActor \n";
            // Every listed column is overwritten from its parameter, with no keep-if-null logic. A
            // caller that passes null for @Email, for example, clears the stored email.
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // EmployeeActor is matched on the same ActorID. If the employee has no EmployeeActor
            // row, this statement touches zero rows and nothing is inserted in its place.
            _commandLine += "		UPDATE    EmployeeActor\n";
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // When any Address row exists for the actor, every such row is overwritten with the
            // same values, nulls included. Priority and Name are left as they are.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            // A new address is inserted only when at least one of Address1, Address2, PostalCode
            // or City is non-null. If all four are null and only @MunicipalityCode or
            // @AddressDiffer is set, no row is created and those values are dropped.
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The inserted row gets Priority 1 and an empty Unicode Name. Every other column comes
            // straight from the parameters.
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            // The commit runs whether or not the timestamp matched. On a mismatch, the transaction
            // ends with no changes.
            _commandLine += "	Commit tran\n";
            // SelectEmployeeByID runs after the commit on both paths with the same @EmployeeID, so
            // its output follows any row-count messages from the writes.
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

            // The finished SQL text goes back to the caller inside spInfo. This method does not
            // execute it.
            spInfo.CommandLine = _commandLine;
            return spInfo;
        }
        #endregion

        #region =================================
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus70, 1802, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1869)]
        public SP UpdateEmployee1869()
        {
            SP spInfo = new SP("UpdateEmployee", OpusAppVer.Opus70, 1802, "", OpusAppVer.Opus70, 1869);

            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo int, \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(5), \n";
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
            _commandLine += "	@EmailExtranet VarChar(300)\n";
            // The leading comma pairs with the comma-less @EmailExtranet line above. Without it,
            // the parameter list would not parse.
            _commandLine += "	,@HasDNumber bit\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            // As before, the MainActor UPDATE, the EmployeeActor update and the address steps are
            // all conditional on the timestamp.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            // This fragment ends in a space with no newline. The WHERE fragment that follows
            // starts with tabs, so the two still parse as separate tokens. HasDNumber must stay
            // between the SET list and WHERE to be part of the update.
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            _commandLine += "	Commit tran\n";
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";
            spInfo.CommandLine = _commandLine;
            return spInfo;
        }
        #endregion

        #region =================================
        /// <summary>
        /// Covers the step from Opus70 build 1869 to Opus71 build 1856. The generated SQL is the
        /// same text as in UpdateEmployee1869; only the version range differs. The end build number
        /// is lower than the start while the app version moves from Opus70 to Opus71.
        /// </summary>
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1856)]
        public SP UpdateEmployee1856()
        {
            // This constructor call crosses app versions in the same way as the attribute: Opus70
            // 1869 in, Opus71 1856 out.
            SP spInfo = new SP("UpdateEmployee", OpusAppVer.Opus70, 1869, "", OpusAppVer.Opus71, 1856);

            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo int, \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(5), \n";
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
            _commandLine += "	@EmailExtranet VarChar(300)\n";
            _commandLine += "	,@HasDNumber bit\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            // The MainActor, EmployeeActor and address steps are all guarded by the timestamp match.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // The address IF/ELSE runs only inside the timestamp block, so a stale @TS_Employee
            // also leaves an existing address untouched and blocks the insert of a new one.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // This END closes the timestamp BEGIN. The address IF and ELSE blocks each close with
            // their own END before it.
            _commandLine += "	end\n";
            _commandLine += "	Commit tran\n";
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";
            spInfo.CommandLine = _commandLine;
            return spInfo;
        }
        #endregion

        #region =================================
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus71, 1856, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1870)]
        public SP UpdateEmployee1870()
        {
            SP spInfo = new SP("UpdateEmployee", OpusAppVer.Opus71, 1856, "", OpusAppVer.Opus71, 1870);

            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@OptionalEmployeeNo int, \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(5), \n";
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
            _commandLine += "	@EmailExtranet VarChar(300)\n";
            _commandLine += "	,@HasDNumber bit\n";
            // Appended after @HasDNumber with a leading comma, so callers must now supply both
            // flags; neither has a default.
            _commandLine += "	,@WorkPeriodNoBusiness bit\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            // The MainActor, EmployeeActor and address steps are all guarded by the timestamp
            // match. None of them run on a mismatch.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtranet=@EmailExtranet\n";
            _commandLine += "       , HasDNumber = @HasDNumber ";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            // WorkPeriodNoBusiness is the last item in the EmployeeActor SET list. It is stored
            // only when the timestamp matched and the employee has an EmployeeActor row.
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission, WorkPeriodNoBusiness = @WorkPeriodNoBusiness\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            _commandLine += "	Commit tran\n";
            // SQL Server lets a procedure be created while a procedure it calls is missing.
            // SelectEmployeeByID therefore only has to exist when UpdateEmployee is executed, not
            // when this text is run.
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";
            spInfo.CommandLine = _commandLine;
            return spInfo;
        }
        #endregion
    }
}
