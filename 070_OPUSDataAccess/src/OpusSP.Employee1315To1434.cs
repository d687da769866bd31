/*
 * Builds the T-SQL text of the dbo.InsertEmployee and dbo.UpdateEmployee stored procedures and
 * returns each as the CommandLine of an SP object. Each method first clears the class's shared
 * _commandLine field, then appends the script line by line and copies the finished string into its
 * result. InsertEmployee1315 and InsertEmployee1434 build the same script, except that the 1434
 * one adds @Specialist and @ServicePermission. In the attributes, InsertEmployee1434's first
 * number pair starts at 1315, where InsertEmployee1315's pair ends. The insert scripts write one
 * MainActor row, then an EmployeeActor row keyed by the new identity, then optional Address and
 * Phone rows. The update script changes those rows only if the caller's timestamp still matches
 * the stored one.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
		[OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 1251, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1315)]
		public SP InsertEmployee1315()
		{
			// The name and the two number pairs here are the same as in the attribute above, so
			// change both together.
			SP result =
				new SP("InsertEmployee", OpusAppVer.Opus60, 1251, "", OpusAppVer.Opus60, 1315);
			// The field is shared and keeps the last method's script, so it must be cleared before
			// appending or the new script would follow the old one.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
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
			// These two defaults let callers leave out the dates. A NULL here is replaced with the
			// server's current time further down.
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
			_commandLine += "\t@AppDisplDuration bit\n";
			_commandLine += ")\n";
			// With NOCOUNT off, each INSERT also sends its rows-affected count back to the client
			// along with the final result set.
			_commandLine += "AS SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			// This runs before the transaction opens, so both dates are fixed before any row is
			// written. For example, a call that leaves out @RegDate but passes @RevDate only gets
			// @RegDate filled with getDate().
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "\n";
			// XACT_ABORT makes any runtime error roll back the whole transaction. A failed
			// EmployeeActor, Address or Phone insert therefore also removes the MainActor row
			// written just before it.
			_commandLine += "SET XACT_ABORT ON\n";
			_commandLine += "BEGIN TRAN\n";
			_commandLine += "\tDeclare @ActorID int \n";
			_commandLine += "\n";
			_commandLine += "\n";
			// MainActor is written first because its identity value becomes the key for every
			// later row. ActorType and CreationType are fixed literals, not parameters.
			_commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo)\n";
			_commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo);\n";
			// @@Identity holds the last identity value created in the session, so it has to be
			// read right after the MainActor insert, before any other insert replaces it.
			_commandLine += "\tset @ActorID = @@Identity\n";
			_commandLine += "\n";
			// The EmployeeActor row uses the same ActorID, which links the two tables one to one
			// for each employee.
			_commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID)\n";
			_commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID);\n";
			_commandLine += "\n";
			// An address row is written only when Address1, PostalCode or City is non-null. If
			// only Address2 or MunicipalityCode is given, no row is created and those values are
			// lost. The row always gets Priority 1 and an empty Name.
			_commandLine += "\tif (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
			_commandLine += "\tend\n";
			_commandLine += "\n";
			// Each phone number becomes its own Phone row at priority 1, but only when it is
			// non-null. An empty string is not NULL, so it still produces a row. The type IDs used
			// are Home 2, Work 1, Fax 3 and Mobile 4.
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
			// This runs inside the transaction, before the commit, so the caller gets the new
			// employee's row back as the procedure's result set.
			_commandLine += "\tExec SelectEmployeeByID @ActorID\n";
			_commandLine += "\n";
			_commandLine += "COMMIT TRAN\n";
			// Copies the script into the result; the shared field still holds the same text after
			// the method returns.
			result.CommandLine = _commandLine;

			return result;
		}

		/// <summary>
		/// Returns the later insert script. It differs from InsertEmployee1315 only by the two
		/// trailing parameters and the two columns they fill.
		/// </summary>
		[OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 1315, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1434)]
		public SP InsertEmployee1434()
		{
			// These values match this method's attribute, just as in InsertEmployee1315.
			SP result =
				new SP("InsertEmployee", OpusAppVer.Opus60, 1315, "", OpusAppVer.Opus60, 1434);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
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
			_commandLine += "\t@MaxRecEachDay tinyint,\n";
			_commandLine += "\t@AppDisplProvider bit,\n";
			_commandLine += "\t@AppDisplDuration bit,\n";
			// Neither new parameter has a default, so every caller of this procedure must now pass
			// both. @Specialist goes to MainActor and @ServicePermission goes to EmployeeActor.
			_commandLine += "\t@Specialist int,\n";
			_commandLine += "\t@ServicePermission bit\n";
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
			// Columns and VALUES are matched by position, so Specialist is added at the end of
			// both lists. Inserting a column anywhere else would shift every later value into the
			// wrong column.
			_commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist)\n";
			_commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist);\n";
			_commandLine += "\tset @ActorID = @@Identity\n";
			_commandLine += "\n";
			// ServicePermission is likewise added last in both the column list and the VALUES
			// list.
			_commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission)\n";
			_commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission);\n";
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
			// As in InsertEmployee1315, the new row is selected before COMMIT, while the
			// transaction is still open.
			_commandLine += "\tExec SelectEmployeeByID @ActorID\n";
			_commandLine += "\n";
			_commandLine += "COMMIT TRAN\n";
			result.CommandLine = _commandLine;

			return result;
		}

		/// <summary>
		/// Returns the update script. It overwrites the MainActor and EmployeeActor fields, then
		/// brings the Address row and the four Phone types in line with the parameters. All of this
		/// happens under a timestamp check, and the script ends by selecting the employee.
		/// </summary>
		[OpusDB("UpdateEmployee", 700, OpusAppVer.Opus60, 1251, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1315)]
		public SP UpdateEmployee1315()
		{
			SP result =
				new SP("UpdateEmployee", OpusAppVer.Opus60, 1251, "", OpusAppVer.Opus60, 1315);
			// The shared field is cleared here for the same reason as in the insert methods.
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
			_commandLine += "( \n";
			_commandLine += "\t@EmployeeID int,\n";
			_commandLine += "\t@EmployeeLicenseID int,\n";
			// The caller passes the MainActor timestamp it read earlier. The check below compares
			// this value with the stored one.
			_commandLine += "\t@TS_Employee timestamp, \n";
			_commandLine += "\t@EmployeeNo int, \n";
			_commandLine += "\t@PrescriptionID VarChar(20),\n";
			_commandLine += "\t@EmployeeType tinyint,\n";
			_commandLine += "\t@RegQuitted smalldatetime,\n";
			_commandLine += "\t@BirthDate smalldatetime, \n";
			_commandLine += "\t@Active bit, \n";
			_commandLine += "\t@Notes varchar(2000), \n";
			_commandLine += "\t@FirstName varchar(50), \n";
			_commandLine += "\t@LastName varchar(50), \n";
			_commandLine += "\t@Title varchar(20), \n";
			_commandLine += "\t@Initials varchar(5), \n";
			_commandLine += "\t@ActiveLicense bit,\n";
			// Only the revision date is a parameter. RegDate is never written, so the original
			// registration date stays unchanged, and a NULL here becomes getDate().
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
			_commandLine += "\t@AppDisplDuration bit\n";
			_commandLine += "\n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "\tSET NOCOUNT OFF; \n";
			_commandLine += "\tif (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "\n";
			// The transaction covers the guarded block that follows; COMMIT comes after that block
			// ends.
			_commandLine += "\tBEGIN TRAN\n";
			// The MainActor update and every step after it up to the commit run only when a
			// MainActor row with this ID still carries the timestamp the caller sent. If the row
			// was changed since it was read, its timestamp no longer matches and nothing is written.
			_commandLine += "   \tif EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
			// Both UPDATEs match on @EmployeeID, so MainActor and EmployeeActor change together
			// for the same actor.
			_commandLine += "\t\tUPDATE    MainActor \n";
			_commandLine +=
				"\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo\n";
			_commandLine += "\t\tWHERE     ActorID = @EmployeeID\n";
			_commandLine += "\n";
			_commandLine += "\t\tUPDATE    EmployeeActor\n";
			_commandLine +=
				"\t\tSET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID\n";
			_commandLine += "\t\tWHERE   ActorID = @EmployeeID\n";
			_commandLine += "\n";
			// If the actor already has an address row, all six fields are overwritten, NULLs
			// included. For example, passing every address parameter as NULL keeps the row but
			// blanks its fields. A new row is inserted only under the same rule the insert script
			// uses.
			_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
			_commandLine +=
				"\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine +=
				"\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
			_commandLine += "\tend\n";
			_commandLine += "\n";
			// Each phone type is handled in four cases: row exists and value given means update;
			// row exists and value NULL means delete; no row and value given means insert; no row
			// and value NULL means nothing happens. For example, with a stored Home number and
			// @Home NULL, the type-2 row is deleted.
			_commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EmployeeID) begin\n";
			_commandLine += "\t\tif (NOT @Home IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EmployeeID\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse\n";
			_commandLine += "\t\tbegin\n";
			_commandLine += "\t\tDELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 2\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse begin\n";
			_commandLine += "\t\tif (NOT @Home IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Home, 2, 1)\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\n";
			// Mobile uses type 4 with the same four cases. Each phone block touches only its own
			// type, so the order of the blocks does not change the outcome.
			_commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @EmployeeID) begin\n";
			_commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @EmployeeID\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse\n";
			_commandLine += "\t\tbegin\n";
			_commandLine += "\t\tDELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 4\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse begin\n";
			_commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Mobile, 4, 1)\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\n";
			// Work numbers are matched and inserted with type 1.
			_commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @EmployeeID) begin\n";
			_commandLine += "\t\tif (NOT @Work IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @EmployeeID\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse\n";
			_commandLine += "\t\tbegin\n";
			_commandLine += "\t\tDELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 1\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse begin\n";
			_commandLine += "\t\tif (NOT @Work IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Work, 1, 1)\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\n";
			// Fax numbers are matched and inserted with type 3, the last of the four phone blocks.
			_commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @EmployeeID) begin\n";
			_commandLine += "\t\tif (NOT @Fax IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @EmployeeID\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse\n";
			_commandLine += "\t\tbegin\n";
			_commandLine += "\t\tDELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 3\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\telse begin\n";
			_commandLine += "\t\tif (NOT @Fax IS NULL)\n";
			_commandLine += "\t\tbegin\n";
			_commandLine +=
				"\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Fax, 3, 1)\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\t\tend\n";
			_commandLine += "\n";
			_commandLine += "\t\t\n";
			_commandLine += "\t\n";
			// This closes the timestamp-guarded block. COMMIT runs whether or not the block ran,
			// so a stale timestamp commits an empty transaction and raises no error.
			_commandLine += "\tend\n";
			_commandLine += "\tCommit tran\n";
			// The employee is selected after the commit. On a timestamp mismatch, the returned row
			// therefore shows the stored values instead of the ones that were sent.
			_commandLine += "\tExec SelectEmployeeByID @EmployeeID\n";
			// The script string is handed to the result in the same way as in both insert methods.
			result.CommandLine = _commandLine;

			return result;
		}
    }
}
