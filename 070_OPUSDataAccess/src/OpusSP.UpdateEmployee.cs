/*
 * Builds three successive T-SQL scripts as C# strings. Each script creates the dbo.UpdateEmployee
 * stored procedure, and each is wrapped in an SP object that carries the same name and build
 * numbers as the OpusDB attribute on its method. Every method follows one path: construct the SP,
 * clear the shared _commandLine field, append the script piece by piece, copy the text into
 * CommandLine and return the SP. The three scripts share one body, in which a timestamp-guarded
 * transaction updates MainActor and EmployeeActor, upserts the address and four phone types,
 * commits, then runs SelectEmployeeByID. They differ only in the MainActor account columns and in
 * which EmployeeActor column the varchar(20) identifier parameter feeds.
 */
namespace OPUS.DataAccess
{
	using System;

    internal partial class OpusSP
    {
		/// <summary>
		/// The attribute and the SP constructor below carry the same values (0 and 1112 here), and
		/// nothing in this method checks that they agree, so an edit to one has to be copied to the
		/// other by hand.
		/// </summary>
		[OpusDB("UpdateEmployee", 700, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1112)]
		public SP UpdateEmployee1112()
		{
			SP updateEmployee = new SP("UpdateEmployee", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1112);

			// _commandLine is a field shared by the methods of this partial class, so it is
			// cleared before appending; without the reset this script would be appended to
			// whatever text the previous call left in it.
			_commandLine = "";
// The leading spaces before CREATE are ignored by SQL Server. Every appended piece ends in \n,
// which keeps each statement on its own line so tokens from neighbouring pieces are never run
// together.
_commandLine += "     CREATE PROCEDURE dbo.UpdateEmployee \n";
_commandLine += "( \n";
_commandLine += "	@EmployeeID int,\n";
_commandLine += "	@EmployeeLicenseID int,\n";
_commandLine += "	@TS_Employee timestamp, \n";
_commandLine += "	@EmployeeNo int, \n";
_commandLine += "	@AuthorizationID VarChar(20),\n";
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
// @RevDate is the only parameter with a default, so callers may omit it; the body then replaces
// null with getDate(), the server's current date and time.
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
_commandLine += "	@PersonalNo varchar(40),\n";
_commandLine += "	@Sex tinyint,\n";
_commandLine += "	@Profession varchar(50),\n";
_commandLine += "	@Email varchar(50),\n";
_commandLine += "	@CompanyName varchar(50),\n";
_commandLine += "	@OrgNo varchar(50)\n";
_commandLine += ") \n";
_commandLine += "AS \n";
// With NOCOUNT OFF, each UPDATE, INSERT and DELETE below sends a row-count message to the client
// ahead of the result of the final Exec.
_commandLine += "	SET NOCOUNT OFF; \n";
_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
// The transaction spans everything up to Commit tran, so the MainActor, EmployeeActor, Address and
// Phone writes are committed together, and the commit is reached whether or not the timestamp
// check below passes.
_commandLine += "	BEGIN TRAN\n";
// The timestamp check applies to the MainActor UPDATE and to the EmployeeActor, Address and Phone
// statements after it, up to the end before the commit. If the timestamp is stale, none of them
// run and no error is raised.
_commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
// Every listed MainActor column is overwritten, so a null argument clears that column rather than
// keeping its stored value.
_commandLine += "		UPDATE    MainActor \n";
_commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo\n";
_commandLine += "		WHERE     ActorID = @EmployeeID\n";
_commandLine += "\n";
// EmployeeActor is found by the same ActorID as MainActor. Its EmployeeID column is set from
// @AuthorizationID, a varchar(20), and not from @EmployeeID, which is used only to locate the row.
_commandLine += "		UPDATE    EmployeeActor\n";
_commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, EmployeeID = @AuthorizationID\n";
_commandLine += "		WHERE   ActorID = @EmployeeID\n";
_commandLine += "\n";
// Address is matched only by Actor_ID, so when rows exist, every one of them for this actor gets
// the same values, nulls included. A row is inserted only when none exists and at least one of
// Address1, PostalCode or City is non-null; Address2, MunicipalityCode or AddressDiffer alone
// create nothing. Example: PostalCode '1234' with Address1 and City null inserts one row with
// Priority 1 and Name N''.
_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "	else if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
_commandLine += "	end\n";
_commandLine += "\n";
// Each phone parameter follows one three-way rule keyed by a fixed PhoneType_ID: Home uses 2,
// Mobile 4, Work 1 and Fax 3. A non-null value updates existing rows of that type, or inserts one
// with Priority 1 if there are none. A null value deletes existing rows of that type, or does
// nothing. An empty string is not null, so '' is stored instead of removing the number.
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Home IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
// This DELETE removes every type 2 row for the actor, so passing null for @Home is how a caller
// clears the home number.
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 2\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Home IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Home, 2, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
// Same pattern as the home block, with PhoneType_ID 4 for @Mobile.
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Mobile IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 4\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Mobile IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Mobile, 4, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
// @Work is written as PhoneType_ID 1; as in the other blocks, the update changes only
// DisplayedNumber and leaves Priority as stored.
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Work IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 1\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Work IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Work, 1, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
// @Fax uses PhoneType_ID 3 and is the last write inside the timestamp guard.
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Fax IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 3\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Fax IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Fax, 3, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		\n";
_commandLine += "	\n";
// This end closes the if EXISTS block opened before the MainActor update; the blank pieces
// appended before it add nothing to the procedure.
_commandLine += "	end\n";
// Commit tran also runs when the timestamp did not match, committing a transaction that made no
// changes.
_commandLine += "	Commit tran\n";
// SelectEmployeeByID runs after the commit in both outcomes of the timestamp check, so the
// procedure ends with its output whether or not the update ran.
_commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

			// Only the finished text is stored on the SP; _commandLine keeps the same text until
			// the next method resets it.
			updateEmployee.CommandLine = _commandLine;

			// A new SP is built on each call, and nothing here caches it.
			return updateEmployee;
		}

		/// <summary>
		/// Second script, with 1112 and 1150 in both the attribute and the constructor; its text is
		/// the first script plus the two account parameters and columns.
		/// </summary>
		[OpusDB("UpdateEmployee", 700, OpusAppVer.Opus60, 1112, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1150)]
		public SP UpdateEmployee1150()
		{
			SP updateEmployee = new SP("UpdateEmployee", OpusAppVer.Opus60, 1112, "", OpusAppVer.Opus60, 1150);

			// Cleared for the same reason as in the first method, because _commandLine may still
			// hold the text of the previous call.
			_commandLine = "";
_commandLine += "  CREATE PROCEDURE dbo.UpdateEmployee \n";
_commandLine += "( \n";
_commandLine += "	@EmployeeID int,\n";
_commandLine += "	@EmployeeLicenseID int,\n";
_commandLine += "	@TS_Employee timestamp, \n";
_commandLine += "	@EmployeeNo int, \n";
_commandLine += "	@AuthorizationID VarChar(20),\n";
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
// @AccountNumber and @AccountType are inserted between the address and personal parameters, which
// shifts the positions of every later parameter for callers that pass values by position.
_commandLine += "	@AccountNumber VarChar(20),\n";
_commandLine += "	@AccountType smallint,\n";
_commandLine += "	@PersonalNo varchar(40),\n";
_commandLine += "	@Sex tinyint,\n";
_commandLine += "	@Profession varchar(50),\n";
_commandLine += "	@Email varchar(50),\n";
_commandLine += "	@CompanyName varchar(50),\n";
_commandLine += "	@OrgNo varchar(50)\n";
_commandLine += ") \n";
_commandLine += "AS \n";
_commandLine += "	SET NOCOUNT OFF; \n";
_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
_commandLine += "	BEGIN TRAN\n";
_commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
_commandLine += "		UPDATE    MainActor \n";
// This MainActor update also writes AccountNumber and AccountType; as with the other columns, a
// null argument overwrites the stored value.
_commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo\n";
_commandLine += "		WHERE     ActorID = @EmployeeID\n";
_commandLine += "\n";
_commandLine += "		UPDATE    EmployeeActor\n";
// The EmployeeActor update is the same as in the first script, with the EmployeeID column still
// taken from @AuthorizationID.
_commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, EmployeeID = @AuthorizationID\n";
_commandLine += "		WHERE   ActorID = @EmployeeID\n";
_commandLine += "\n";
// The address and phone handling from here to the end of the guard matches the first script
// exactly.
_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "	else if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Home IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 2\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Home IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Home, 2, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Mobile IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 4\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Mobile IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Mobile, 4, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Work IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 1\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Work IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Work, 1, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Fax IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 3\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Fax IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Fax, 3, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		\n";
_commandLine += "	\n";
_commandLine += "	end\n";
_commandLine += "	Commit tran\n";
// The procedure still ends by running SelectEmployeeByID after the commit, in both outcomes of the
// timestamp check.
_commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

			updateEmployee.CommandLine = _commandLine;

			return updateEmployee;
		}

		[OpusDB("UpdateEmployee", 700, OpusAppVer.Opus60, 1150, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1195)]
		public SP UpdateEmployee1195()
		{
			SP updateEmployee = new SP("UpdateEmployee", OpusAppVer.Opus60, 1150, "", OpusAppVer.Opus60, 1195);

			_commandLine = "";
_commandLine += "  CREATE PROCEDURE dbo.UpdateEmployee \n";
_commandLine += "( \n";
_commandLine += "	@EmployeeID int,\n";
_commandLine += "	@EmployeeLicenseID int,\n";
_commandLine += "	@TS_Employee timestamp, \n";
_commandLine += "	@EmployeeNo int, \n";
// @PrescriptionID takes the position and varchar(20) type of @AuthorizationID, so callers that
// pass values by position still line up, but callers that pass parameters by name must use the new
// name.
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
_commandLine += "	@OrgNo varchar(50)\n";
_commandLine += ") \n";
_commandLine += "AS \n";
_commandLine += "	SET NOCOUNT OFF; \n";
_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
_commandLine += "	BEGIN TRAN\n";
_commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
_commandLine += "		UPDATE    MainActor \n";
_commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo\n";
_commandLine += "		WHERE     ActorID = @EmployeeID\n";
_commandLine += "\n";
_commandLine += "		UPDATE    EmployeeActor\n";
// The last column written is now PrescriptionID, taken from @PrescriptionID; this script no longer
// sets the EmployeeID column of EmployeeActor.
_commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, PrescriptionID = @PrescriptionID\n";
_commandLine += "		WHERE   ActorID = @EmployeeID\n";
_commandLine += "\n";
// From here down, the address and phone upserts are identical to those in the two earlier scripts.
_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "	else if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Home IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 2\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Home IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Home, 2, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Mobile IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 4\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Mobile IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Mobile, 4, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Work IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 1\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Work IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Work, 1, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @EmployeeID) begin\n";
_commandLine += "		if (NOT @Fax IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @EmployeeID\n";
_commandLine += "		end\n";
_commandLine += "		else\n";
_commandLine += "		begin\n";
_commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 3\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "		else begin\n";
_commandLine += "		if (NOT @Fax IS NULL)\n";
_commandLine += "		begin\n";
_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Fax, 3, 1)\n";
_commandLine += "		end\n";
_commandLine += "		end\n";
_commandLine += "\n";
_commandLine += "		\n";
_commandLine += "	\n";
_commandLine += "	end\n";
// As in the earlier scripts, the commit and the closing select run whether or not the timestamp
// matched.
_commandLine += "	Commit tran\n";
_commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

			// CommandLine receives the full third script, and the returned SP carries 1150 and
			// 1195, matching the attribute above.
			updateEmployee.CommandLine = _commandLine;

			return updateEmployee;
		}
    }
}
