/*
 * Builds the CREATE PROCEDURE text for several versions of the employee list, employee update,
 * planner and work-day stored procedures, with one method per version. Each method creates an SP
 * that carries the procedure name and the build range it covers. It then clears the shared
 * _commandLine field, appends the T-SQL line by line, and copies the finished text into the SP's
 * CommandLine before returning it. Every line is appended with +=, so the clearing step must come
 * first, or text left over from the previous method would end up at the front. Versions of the
 * same procedure meet at a build number, with the later method starting at the build where the
 * earlier one ends.
 */
using System;
using OPUS.Main;


namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        #region SelectEmployeeList_OpusAppVer.Opus60_OpusBuild.1220_OpusBuild.1236

        /// <summary>
        /// The attribute repeats the procedure name and the 1220 to 1236 range that the constructor
        /// below receives; the extra number and the General build value appear only in the
        /// attribute.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 1220, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1236)]
        public SP SelectEmployeeList1236()
        {
            // The empty string takes the place where the attribute has OpusBuild.General; the
            // other arguments are the procedure name and the Opus60 build range.
            var mySP = new SP("SelectEmployeeList", OpusAppVer.Opus60, 1220, "", OpusAppVer.Opus60, 1236);

            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            // NOCOUNT ON keeps row-count messages out of the output, so the caller receives only
            // the result set.
            _commandLine += "SET NOCOUNT ON; \n";
            // EmployeeNo is padded to three characters by prefixing zeros and keeping the
            // rightmost three: 7 becomes '0007' and then '007', while 1234 becomes '0001234' and
            // then '234', so numbers above 999 lose their leading digits.
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            _commandLine += " DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID, PrescriptionID, \n";
            // Inside BINARY_CHECKSUM, EmployeeNo is the raw table column, because a select-list
            // alias is not visible in the same list. A change in any of the six columns usually
            // changes the value, but different rows can share a checksum.
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            // There is no WHERE clause, so every Employee row is returned whatever its Active
            // value.
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";

            // Only the finished text is handed to the SP; the field keeps holding it until the
            // next method clears it.
            mySP.CommandLine = _commandLine;

            return mySP;
        }

        #endregion

        #region SelectEmployeeList_OpusAppVer.Opus60_OpusBuild.1236_OpusBuild.1252

        /// <summary>
        /// Covers builds 1236 to 1252 and starts at the build where SelectEmployeeList1236 stops.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 1236, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1252)]
        public SP SelectEmployeeList1252()
        {
            var mySP = new SP("SelectEmployeeList", OpusAppVer.Opus60, 1236, "", OpusAppVer.Opus60, 1252);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            // Unlike the 1236 version, this column list leaves out EmployeeID; the other columns
            // and the checksum are unchanged.
            _commandLine += " DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, \n";
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";

            mySP.CommandLine = _commandLine;

            return mySP;
        }

        #endregion 


        #region UpdateEmployee_OpusAppVer.Opus60_OpusBuild.1195_OpusBuild.1220

        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus60, 1195, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1220)]
        public SP UpdateEmployee1220()
        {
            var mySP = new SP("UpdateEmployee", OpusAppVer.Opus60, 1195, "", OpusAppVer.Opus60, 1220);
            _commandLine = "";
            _commandLine += "      CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            // @TS_Employee should hold the TS_MainActor value the caller read earlier; the body
            // only compares it and never writes it.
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
            // @RevDate is the only parameter with a default, so callers can omit it, and the body
            // then substitutes the server's current time.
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
            _commandLine += "	@ProviderID VarChar(20)\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            // Row-count messages stay on here, so each UPDATE, INSERT and DELETE below reports its
            // affected rows to the client.
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // Every write below belongs to this transaction and is committed by the single COMMIT
            // that follows the timestamp block.
            _commandLine += "	BEGIN TRAN\n";
            // IF with BEGIN governs the whole block up to the END before the commit. The timestamp
            // match therefore decides whether the MainActor UPDATE, the EmployeeActor update, the
            // address upkeep and the phone upkeep below run.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            // MainActor receives the person fields and RevDate, and EmployeeActor receives the
            // employee fields next; both rows are keyed by @EmployeeID used as the actor ID.
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo\n";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // If the actor already has Address rows, every one of them is overwritten with the
            // passed values, including nulls.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            // A new address row is created only when at least one of Address1, PostalCode or City
            // is given. With all three null and no existing row, nothing is inserted, even if
            // Address2 or MunicipalityCode hold values.
            _commandLine += "	else if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Phone type 2 is paired with @Home. If a row of that type exists, a non-null value
            // replaces its number and a null value deletes the row.
            _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		if (NOT @Home IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "		else\n";
            _commandLine += "		begin\n";
            // Passing null clears the stored number instead of keeping it; an empty string is not
            // null, so it is written as is.
            _commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 2\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            // With no type 2 row, a null @Home does nothing and a non-null one inserts a row with
            // Priority 1.
            _commandLine += "		else begin\n";
            _commandLine += "		if (NOT @Home IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Home, 2, 1)\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "\n";
            // Same update, delete or insert pattern for PhoneType_ID 4, driven by @Mobile.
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
            // Same pattern for PhoneType_ID 1, driven by @Work.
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
            // Same pattern for PhoneType_ID 3, driven by @Fax.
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
            // This end closes the timestamp block. When the timestamp does not match, execution
            // jumps here, and the transaction commits with no changes.
            _commandLine += "	end\n";
            _commandLine += "	Commit tran\n";
            // Runs after the commit whether or not the timestamp matched. The caller gets the
            // employee as now stored: the new values on a match, or the unchanged row with its
            // current timestamp otherwise.
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

            mySP.CommandLine = _commandLine;
            return mySP;
        }

        #endregion

        #region UpdateEmployee_OpusAppVer.Opus60_OpusBuild.1220_OpusBuild.1251

        /// <summary>
        /// Covers builds 1220 to 1251 and starts where UpdateEmployee1220 ends. The body matches
        /// that version apart from the MaxRecEachDay handling.
        /// </summary>
        [OpusDB("UpdateEmployee", 700, OpusAppVer.Opus60, 1220, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1251)]
        public SP UpdateEmployee1251()
        {
            var mySP = new SP("UpdateEmployee", OpusAppVer.Opus60, 1220, "", OpusAppVer.Opus60, 1251);
            _commandLine = "";
            _commandLine += "      CREATE PROCEDURE dbo.UpdateEmployee \n";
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
            // @MaxRecEachDay has no default, so every caller of this version must pass it.
            _commandLine += "	@MaxRecEachDay tinyint\n";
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
            // MaxRecEachDay is the only column written here that the 1220 version leaves alone;
            // the address and phone upkeep that follows is identical.
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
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
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";
            mySP.CommandLine = _commandLine;

            return mySP;
        }
        #endregion 


        #region SelectPlannerDynamic_OpusAppVer.Opus60_OpusBuild.1159_OpusBuild.1220

        /// <summary>
        /// Covers builds 1159 to 1220. Result sets come back in a fixed order: the output of
        /// SelectPlannerList, then Resource, then Employee, and each of the last two appears only
        /// when its flag is 1.
        /// </summary>
        [OpusDB("SelectPlannerDynamic", 1640, OpusAppVer.Opus60, 1159, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1220)]
        public SP SelectPlannerDynamic1220()
        {
            var mySP = new SP("SelectPlannerDynamic", OpusAppVer.Opus60, 1159, "", OpusAppVer.Opus60, 1220);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectPlannerDynamic\n";
            // Both flags default to 0, so a call without arguments returns only the planner
            // output; a null flag also fails the = 1 test.
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPlanner	 	Always \n";
            _commandLine += "Table \tResource	Optional \n";
            _commandLine += "Table \tEmployee	Optional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // Runs first and unconditionally, so its result sets always come before the optional
            // ones.
            _commandLine += "Exec SelectPlannerList \n";
            _commandLine += "\n";
            _commandLine += "if (@Resource  = 1)	\n";
            _commandLine += "	SELECT Planner_ID, Resource_ID, ResourceName, [Description],  Priority\n";
            // The LEFT JOIN keeps resources that have no planner link, with a null Planner_ID. A
            // resource linked to several planners appears once per link.
            _commandLine += "	FROM Resource LEFT JOIN lnkPlannerResource ON Resource_ID = ResourceID\n";
            _commandLine += "	ORDER BY Priority\n";
            _commandLine += "\n";
            _commandLine += "if (@Employee  = 1)	\n";
            // EmployeeNo gets the same three-character zero padding as in SelectEmployeeList, so 7
            // is returned as '007'.
            _commandLine += "	SELECT ActorID, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, DisplayedName\n";
            _commandLine += "	FROM EmployeeSimple\n";
            _commandLine += "	\n";
            _commandLine += "RETURN\n";
            mySP.CommandLine = _commandLine;

            return mySP;
        }
        #endregion 

        #region SelectWorkDayList_OpusAppVer.Opus60_OpusBuild.0_OpusBuild.1222

        /// <summary>
        /// Covers builds 0 to 1222. Returns the distinct PeriodStart values of one employee's
        /// WorkPeriod rows, optionally from a start date and limited to a number of week and day
        /// groups. The statement is assembled as text and run through sp_executesql.
        /// </summary>
        [OpusDB("SelectWorkDayList", 2270, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1222)]
        public SP SelectWorkDayList1222()
        {
            var mySP = new SP("SelectWorkDayList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1222);
            _commandLine = "";
           _commandLine += "      CREATE PROCEDURE dbo.SelectWorkDayList\n";
           _commandLine += "@GetFromDate DateTime = null,\n";
           _commandLine += "@EmployeeID int = 0,\n";
           _commandLine += "@NoOfDays int = 0,\n";
           // @Resources has no default. It is read as a comma-separated list of resource IDs, and
           // spaces in it are removed before matching.
           _commandLine += "@Resources varchar(500)\n";
           _commandLine += "AS \n";
           _commandLine += "/* \n";
           _commandLine += "Returns: \n";
           _commandLine += "Table \tWorkPeriod \n";
           _commandLine += "*/ \n";
           _commandLine += "SET NOCOUNT ON; \n";
           _commandLine += "\n";
           _commandLine += "DECLARE @FromDateText varchar(25)\n";
           _commandLine += "DECLARE @Select varchar(1000)\n";
           _commandLine += "DECLARE @OrderBy varchar(50)\n";
           _commandLine += "DECLARE @Where varchar(500)\n";
           _commandLine += "DECLARE @SelectWorkDayList nvarchar(1000)\n";
           _commandLine += "\n";
           // The result is sorted by PeriodStart in both branches because this clause is always
           // appended last.
           _commandLine += "SET @OrderBy = N' ORDER BY PeriodStart '\n";
           // Year, month and day are joined without zero padding and followed by midnight, so the
           // 5th of March in year Y gives 'Y-3-5 00:00:00', which keeps the whole start day. When
           // @GetFromDate is null the text is null, but it is then never used.
           _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
           _commandLine += "\n";
           _commandLine += "if (@Resources <> '')\n";
           // The condition is built as literal text that names @Resources, so the list itself is
           // never concatenated into the statement. '3, 12' becomes ',3,12,', and Resource_ID 12
           // matches '%,12,%' while Resource_ID 1 does not match '%,1,%'. Rows without a resource
           // always pass.
           _commandLine += "	SET @Where = '  (('','' + REPLACE(@Resources, '' '', '''') + '','') LIKE (''%,'' + CAST(Resource_ID as varchar(25)) + '',%'') OR Resource_ID IS NULL ) '\n";
           _commandLine += "else\n";
           // A null @Resources also lands here, because NULL <> '' is not true, so only periods
           // without a resource are kept.
           _commandLine += "	SET @Where = '  (Resource_ID IS NULL) '\n";
           _commandLine += "\n";
           _commandLine += "if (not @GetFromDate is null)\n";
           // The date condition starts with AND, so it relies on @Where already holding the
           // resource condition, which keeps only periods without a resource when @Resources is
           // empty.
           _commandLine += "	SET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
           _commandLine += "	\n";
           // The employee filter is always added. With the default @EmployeeID of 0 it becomes
           // Employee_ID = 0.
           _commandLine += "SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
           _commandLine += "\n";
           // DISTINCT collapses periods that start at the same moment, for example on different
           // resources, into one row.
           _commandLine += "SET @Select = N' SELECT DISTINCT PeriodStart FROM WorkPeriod '\n";
           _commandLine += "\n";
           _commandLine += "if(@NoOfDays <> 0)\n";
           _commandLine += "BEGIN\n";
           // When @NoOfDays is not zero, a derived table limits the result to that many
           // OPUSWEEK/DAY groups, filtered by the same @Where, in the order of their first
           // PeriodStart, and joins back on week and day. The count is cast to varchar(3), so it
           // must stay between -99 and 999.
           _commandLine += "	SET @Select = @Select + N' , (Select TOP  '  + CAST(@NoOfDays as varchar(3)) + ' OPUSWEEK,DAY from WORKPERIOD WHERE ' + @Where\n";
           _commandLine += "	SET @Select = @Select + N' GROUP BY OPUSWEEK,DAY ORDER BY MIN(PeriodStart)) as WP WHERE WP.DAY = WorkPeriod.DAY AND WP.OPUSWEEK = WorkPeriod.OPUSWEEK AND '\n";
           _commandLine += "END\n";
           _commandLine += "else\n";
           // Without a day limit, the WHERE follows the FROM directly. In the other branch it
           // follows the join conditions and an AND, so @Where can be appended the same way in
           // both cases.
           _commandLine += "	SET @Select = @Select + N' WHERE '\n";
           _commandLine += "\n";
           // The statement is held in nvarchar(1000), and @Select in varchar(1000). In the
           // @NoOfDays branch @Where appears twice, so the assembled text has to fit those lengths
           // to run as built.
           _commandLine += "SET @SelectWorkDayList =  @Select + @Where + @OrderBy\n";
           _commandLine += "\n";
           _commandLine += "--print @SelectWorkDayList\n";
           // Only @Resources is passed as a parameter and bound by name. The date text and the
           // employee ID are already embedded in the statement as literals.
           _commandLine += "EXEC sp_executesql @SelectWorkDayList, N'@Resources varchar(500)', @Resources = @Resources\n";
           _commandLine += "\n";
           _commandLine += "RETURN\n";
           
            mySP.CommandLine = _commandLine;
            return mySP;
        }

        #endregion 
    }
}
