/*
 * Builds the text of CREATE PROCEDURE statements for two stored procedures, UpdateEmployee and
 * SelectEmployeeByID, and returns each one in a new SP object together with a pair of version and
 * build values. Every method clears the shared _commandLine field and appends the statement line
 * by line. It then copies the finished text into the SP and returns it, so the field keeps
 * whatever text was built last. The SelectEmployeeByID methods form a chain: each one's starting
 * version and build equal the previous one's ending pair, and each adds or changes a small part of
 * the select list. UpdateEmployee writes an employee's data across several tables and ends by
 * executing SelectEmployeeByID, so its result set is whatever that procedure returns.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// Produces the UpdateEmployee procedure, spanning Opus60 builds 1315 to 1434; the
		/// attribute and the SP constructor carry the same name and version pairs, so keep the two
		/// in step when changing either. The procedure updates MainActor and EmployeeActor,
		/// reconciles one Address row and four phone types, all inside one transaction, and finally
		/// returns the employee through SelectEmployeeByID.
		/// </summary>
		[OpusDB("UpdateEmployee", 700, OpusAppVer.Opus60, 1315, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1434)]
		public SP UpdateEmployee1434()
		{

			SP newSP = new SP("UpdateEmployee", OpusAppVer.Opus60, 1315, "", OpusAppVer.Opus60, 1434);

			// Cleared first because _commandLine is a field shared with the other builder methods
			// of this partial class; without the reset the new statement would be appended after
			// the text left by the previous call.
			_commandLine = "";

			_commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
			_commandLine += "( \n";
			_commandLine += "	@EmployeeID int,\n";
			_commandLine += "	@EmployeeLicenseID int,\n";
			_commandLine += "	@TS_Employee timestamp, \n";
			_commandLine += "	@EmployeeNo int, \n";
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
			// @RevDate is the only parameter with a default, so a caller must pass every other
			// parameter, even if only as NULL.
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
			_commandLine += "	@ServicePermission bit\n";
			_commandLine += "\n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			// With NOCOUNT OFF, each UPDATE, INSERT and DELETE below sends its rows-affected count
			// to the client ahead of the final result set.
			_commandLine += "	SET NOCOUNT OFF; \n";
			// An omitted or NULL revision date becomes the server's current date and time, so this
			// procedure never writes NULL into MainActor.RevDate.
			_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "\n";
			// The transaction covers the timestamp check and all writes; the commit and the
			// closing Exec sit outside the checked block, so they run whether or not the update
			// took place.
			_commandLine += "	BEGIN TRAN\n";
			// The MainActor update and every step after it up to the commit run only when the row
			// still carries the timestamp the caller read, so a stale edit overwrites no newer data.
			_commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
			// Every listed MainActor column is overwritten, so a NULL argument clears the stored
			// value rather than leaving it as it was.
			_commandLine += "		UPDATE    MainActor \n";
			_commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist\n";
			_commandLine += "		WHERE     ActorID = @EmployeeID\n";
			_commandLine += "\n";
			// EmployeeActor is matched on the same ActorID; if no such row exists, the update
			// changes nothing and raises no error. It receives ServicePermission, a column that
			// the SelectEmployeeByID versions from build 1398 onward also return.
			_commandLine += "		UPDATE    EmployeeActor\n";
			_commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission\n";
			_commandLine += "		WHERE   ActorID = @EmployeeID\n";
			_commandLine += "\n";
			// The address is upserted: if the actor already has a row, all six address columns are
			// overwritten, NULLs included. If no row exists, one is inserted only when at least
			// one of @Address1, @PostalCode or @City is non-NULL.
			_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
			_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
			_commandLine += "		end\n";
			// For example, @Address1 NULL, @PostalCode '1234' and @City NULL insert a row with
			// Priority 1 and an empty Name. If all three are NULL, nothing is inserted, even when
			// @Address2 or @MunicipalityCode carries a value.
			_commandLine += "	else if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
			_commandLine += "	end\n";
			_commandLine += "\n";
			// Each phone kind follows the same three-way rule keyed on PhoneType_ID, here 2 paired
			// with @Home. A stored row plus a non-NULL value updates DisplayedNumber. A stored row
			// plus NULL deletes it. With no stored row, a row with Priority 1 is inserted only
			// when the value is non-NULL.
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EmployeeID) begin\n";
			_commandLine += "		if (NOT @Home IS NULL)\n";
			_commandLine += "		begin\n";
			// The update and the delete match on actor and type alone, so if the actor holds
			// several rows of this type, all of them take the new number or are all removed.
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
			// Inserted phone rows get Priority 1, while updated rows keep whatever priority they
			// already had.
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Home, 2, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			// Same rule as the home number, with PhoneType_ID 4 paired with @Mobile.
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
			// Same rule, with PhoneType_ID 1 paired with @Work.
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
			// Same rule, with PhoneType_ID 3 paired with @Fax.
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
			// Closes the block opened by the timestamp check; the commit and the select after it
			// run whether or not that check passed.
			_commandLine += "	end\n";
			_commandLine += "	Commit tran\n";
			// Returns the employee as stored after the commit, with its current timestamp. When
			// the caller's timestamp did not match, the row comes back unchanged, so the result
			// set differs from the values that were passed in.
			_commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

			// The finished text is copied into the SP object, which is the method's only output.
			newSP.CommandLine = _commandLine;

			return (newSP);
		}

		/// <summary>
		/// Earliest SelectEmployeeByID here, spanning Opus60 builds 1251 to 1315. It reads one
		/// employee by ActorID from Employee and returns the columns below, without
		/// ServicePermission.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1251, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1315)]
		public SP SelectEmployeeByID1315()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1251, "", OpusAppVer.Opus60, 1315);

			// Reset for the same reason as in UpdateEmployee; each builder below does the same
			// before appending.
			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			// Pads EmployeeNo to three characters by prefixing '000' and keeping the rightmost
			// three: 7 becomes '0007' then '007', and 42 becomes '00042' then '042'. A number with
			// four or more digits keeps only its last three, so 1234 comes back as '234'. Under
			// SQL Server's default null-concatenation setting, a NULL EmployeeNo yields NULL.
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, \n";
			// CHECKSUM reads the raw EmployeeNo column, not the padded alias above, because an
			// alias is not visible inside the same select list. The value changes when any of
			// these six columns changes, though different inputs can produce the same checksum.
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			// An @EmployeeID that matches no row gives an empty result set rather than an error.
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Starts at build 1315, where the previous method ended, and runs to 1398. It adds
		/// ServicePermission to the select list and otherwise matches the 1315 text.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1315, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1398)]
		public SP SelectEmployeeByID1398()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1315, "", OpusAppVer.Opus60, 1398);
			
			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission, \n";
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Continues from build 1398 to 1434 and adds DisplayedPersonalNo right after
		/// DisplayedName.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1398, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1434)]
		public SP SelectEmployeeByID1434()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1398, "", OpusAppVer.Opus60, 1434);

			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
 			_commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission, \n";
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Continues from Opus60 build 1434 to Opus62 build 1646 and adds Country after PersonalNo.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1434, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1646)]
		public SP SelectEmployeeByID1646()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1434, "", OpusAppVer.Opus62, 1646);

			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission, \n";
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Continues from build 1646 to Opus70 build 1795 and adds OptionalEmployeeNo; both the
		/// attribute and the constructor still give Opus60 as the starting version.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 1646, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1795)]
		public SP SelectEmployeeByID1795()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 1646, "", OpusAppVer.Opus70, 1795);

			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			// OptionalEmployeeNo is returned as stored, without the zero padding applied to
			// EmployeeNo.
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, OptionalEmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,\n";
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Runs from Opus70 build 1795 to 1802 and adds EmailExtranet after ServicePermission.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus70, 1795, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1802)]
		public SP SelectEmployeeByID1802()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus70, 1795, "", OpusAppVer.Opus70, 1802);

			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, OptionalEmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet,\n";
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Runs from 1802 to 1804 and adds HasDNumber on its own line just before the checksum.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus70, 1802, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1804)]
		public SP SelectEmployeeByID1804()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus70, 1802, "", OpusAppVer.Opus70, 1804);

			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, OptionalEmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet,\n";
			_commandLine += "   HasDNumber,\n";
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Runs from 1804 to 1869; the select list matches the 1804 version except for the
		/// EmployeeNo padding.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus70, 1804, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1869)]
		public SP SelectEmployeeByID1869()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus70, 1804, "", OpusAppVer.Opus70, 1869);

			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			// Padding widened to four characters: 42 becomes '000042' then '0042', and 1234 stays
			// '1234'. A row that came back as '042' before now comes back as '0042'.
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet,\n";
			_commandLine += "   HasDNumber,\n";
			// The checksum still uses the raw EmployeeNo, so widening the padding leaves its value
			// unchanged for the same row.
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
		/// <summary>
		/// Starts at Opus70 build 1869 and ends at Opus71 build 1856. The procedure text is
		/// identical to the 1869 version; only the version pair in the attribute and constructor
		/// differs.
		/// </summary>
		[OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1856)]
		public SP SelectEmployeeByID1856()
		{
			SP newSP = new SP("SelectEmployeeByID", OpusAppVer.Opus70, 1869, "", OpusAppVer.Opus71, 1856);

			_commandLine = "";

			_commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
			_commandLine += "@EmployeeID int \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Employee \n";
			_commandLine += "*/ \n";
			_commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
			_commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
			_commandLine += "	Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
			_commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet,\n";
			_commandLine += "   HasDNumber,\n";
			_commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
			_commandLine += "	FROM  Employee \n";
			_commandLine += "	WHERE ActorID = @EmployeeID \n";
			_commandLine += "RETURN\n";

			newSP.CommandLine = _commandLine;

			return (newSP);
		}
	}
}
