/*
 * Builds the T-SQL text of the UpdateCustomer stored procedure for three consecutive version
 * ranges, one method per range, each returning an SP object that carries the same version values
 * as its OpusDB attribute and the script in CommandLine. When run, the script checks the caller's
 * MainActor timestamp, fills in a missing customer number, updates MainActor and CustomerActor,
 * and inserts or updates the actor's Address row. In the first two ranges it also keeps up to four
 * Phone rows in step with the phone parameters. All three methods build their text in the shared
 * _commandLine field and reset it first, so they can be called in any order, but concurrent calls
 * on one instance would mix their text.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		#region SP's


        
		/// <summary>
		/// The numeric parts of the attribute values chain across the three methods: 1137 to 1500
		/// here, 1500 to 1640 in UpdateCustomer1640, and 1640 to 1685 in UpdateCustomer1685.
		/// </summary>
		[OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus60, 1137, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
		public SP UpdateCustomer1500()
		{
			// The constructor repeats the name and version values from the attribute above, with
			// an empty string in the fourth position; nothing in this method ties the two
			// together, so a change to one must be copied to the other by hand.
			SP sp = new SP("UpdateCustomer", OpusAppVer.Opus60, 1137, "", OpusAppVer.Opus62, 1500);

			// The reset is needed because _commandLine is a class field that every method here
			// appends to; without it, this script would be added after the text left by the
			// previous call.
			_commandLine = "";
			_commandLine += "    CREATE PROCEDURE dbo.UpdateCustomer\n";
			_commandLine += "(\n";
			_commandLine += "	@ActorID int,\n";
			_commandLine += "	@TS_MainActor timestamp,\n";
			_commandLine += "	@ClassicID int,\n";
			_commandLine += "	@Active bit,\n";
			_commandLine += "	@Notes varchar(2000),\n";
			_commandLine += "	@Country varchar(50),\n";
			_commandLine += "	@HaveNBActor bit,\n";
			_commandLine += "	@Email varchar(50),\n";
			_commandLine += "	@CompanyName varchar(50),\n";
			_commandLine += "	@OrgNo varchar(50),\n";
			_commandLine += "	@Title varchar(20),\n";
			_commandLine += "	@FirstName varchar(50),\n";
			_commandLine += "	@LastName varchar(50),\n";
			_commandLine += "	@Initials varchar(5),\n";
			_commandLine += "	@BirthDate smalldatetime,\n";
			_commandLine += "	@PersonalNo varchar(40),\n";
			_commandLine += "	@Sex tinyint,\n";
			_commandLine += "	@Profession varchar(50),\n";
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
			_commandLine += "	@RespEmployee_ID int,\n";
			_commandLine += "	@CustomerNo int,\n";
			_commandLine += "	@Protected bit,\n";
			_commandLine += "	@speciality int,\n";
			_commandLine += "	@SocialSecurityOfficeNo VarChar(16)\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			// With NOCOUNT OFF, SQL Server sends a rows-affected count back to the caller for each
			// UPDATE, INSERT and DELETE below.
			_commandLine += "	SET NOCOUNT OFF;\n";
			// The transaction spans the timestamp check and every write, so the MainActor,
			// CustomerActor, Address and Phone changes are committed together at Commit tran.
			_commandLine += "	BEGIN TRAN\n";
			// Optimistic concurrency check: the body runs only if the row's current timestamp
			// still equals @TS_MainActor. If another writer changed MainActor after the caller
			// read it, the values differ and nothing is written. No error is raised, the empty
			// transaction still commits, and SelectCustomer still runs.
			_commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor)\n";
			_commandLine += "	begin\n";
			// A null @CustomerNo is filled from SelectNewCustomerNo's output parameter. This has
			// to happen before the CustomerActor update, which writes @CustomerNo; in the other
			// order, null would be stored. A number supplied by the caller is written unchanged.
			_commandLine += "		if (@CustomerNo is null) \n";
			_commandLine += "		begin\n";
			_commandLine += "		EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
			_commandLine += "		Set @CustomerNo = @CustomerNo\n";
			_commandLine += "		end\n";
			_commandLine += "	\n";
			// No column is skipped, so every null parameter overwrites the stored value with null.
			// RevDate comes from the server clock through getdate(), not from the caller.
			_commandLine += "		UPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex,\n";
			_commandLine += "			CompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType\n";
			_commandLine += "		WHERE ActorID = @ActorID\n";
			_commandLine += "		\n";
			// Only a row whose ActorID matches is changed; if the actor has no CustomerActor row,
			// this affects zero rows and no row is created.
			_commandLine += "		UPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality, SocialSecurityOfficeNo = @SocialSecurityOfficeNo\n";
			_commandLine += "		WHERE ActorID = @ActorID\n";
			_commandLine += "\n";
			// Address upsert: when at least one Address row exists for the actor, every such row
			// is overwritten with the parameters, nulls included.
			_commandLine += "		if exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin\n";
			_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			// When no Address row exists, one is inserted with Priority 1 and an empty Name, but
			// only if at least one of Address1, Address2, PostalCode or City is non-null. For
			// example, with all four null, a non-null @MunicipalityCode or @AddressDiffer on its
			// own inserts nothing and is dropped.
			_commandLine += "		else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "		insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			// The four phone blocks apply one rule, keyed by PhoneType_ID: Home uses 2, Mobile 4,
			// Work 1 and Fax 3. If a row exists and the value is non-null, DisplayedNumber is
			// updated; if a row exists and the value is null, the row is deleted. If no row exists
			// and the value is non-null, a row is inserted with Priority 1; if no row exists and
			// the value is null, nothing happens.
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @ActorID) begin\n";
			// Only null counts as no number here: an empty string '' is not null, so it is stored
			// as DisplayedNumber instead of deleting the row.
			_commandLine += "		if (NOT @Home IS NULL)\n";
			_commandLine += "		begin\n";
			// The WHERE clause matches by actor and type only, so if the actor has several type 2
			// rows, all of them get the same number.
			_commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 2\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Home IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Home, 2, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			// The same rule as the Home block, applied to @Mobile with PhoneType_ID 4.
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @ActorID) begin\n";
			_commandLine += "		if (NOT @Mobile IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 4\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Mobile IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Mobile, 4, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			// The same rule applied to @Work with PhoneType_ID 1.
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @ActorID) begin\n";
			_commandLine += "		if (NOT @Work IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 1\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Work IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Work, 1, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			// The same rule applied to @Fax with PhoneType_ID 3.
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @ActorID) begin\n";
			_commandLine += "		if (NOT @Fax IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 3\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Fax IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Fax, 3, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			// Closes the timestamp-guarded block; when the timestamps differ, everything from the
			// CustomerNo check through the Fax block is skipped.
			_commandLine += "		end\n";
			_commandLine += "	\n";
			// The commit runs on both the matching and the non-matching path, so the transaction
			// opened by BEGIN TRAN is closed whether or not any row changed.
			_commandLine += "Commit tran\n";
			_commandLine += "\n";
			// SelectCustomer runs after the commit and outside the timestamp guard, so it runs for
			// @ActorID even when the update was skipped.
			_commandLine += "  Exec SelectCustomer @ActorID\n";

			// The finished script is stored on the SP object and returned; this method builds text
			// only and runs nothing against a database.
			sp.CommandLine = _commandLine;

		    return sp;
		}

		/// <summary>
		/// The script built below matches UpdateCustomer1500 line for line; only the attribute and
		/// constructor version values differ, covering the numeric range 1500 to 1640.
		/// </summary>
		[OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus60, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1640)]
		public SP UpdateCustomer1640()
		{
			// Keep these values in step with the attribute above, as in the other two methods.
			SP sp = new SP("UpdateCustomer", OpusAppVer.Opus60, 1500, "", OpusAppVer.Opus62, 1640);

			// The reset is needed here for the same reason as in UpdateCustomer1500: the shared
			// field may still hold another method's script.
			_commandLine = "";
			_commandLine += "    CREATE PROCEDURE dbo.UpdateCustomer\n";
			_commandLine += "(\n";
			_commandLine += "	@ActorID int,\n";
			_commandLine += "	@TS_MainActor timestamp,\n";
			_commandLine += "	@ClassicID int,\n";
			_commandLine += "	@Active bit,\n";
			_commandLine += "	@Notes varchar(2000),\n";
			_commandLine += "	@Country varchar(50),\n";
			_commandLine += "	@HaveNBActor bit,\n";
			_commandLine += "	@Email varchar(50),\n";
			_commandLine += "	@CompanyName varchar(50),\n";
			_commandLine += "	@OrgNo varchar(50),\n";
			_commandLine += "	@Title varchar(20),\n";
			_commandLine += "	@FirstName varchar(50),\n";
			_commandLine += "	@LastName varchar(50),\n";
			_commandLine += "	@Initials varchar(5),\n";
			_commandLine += "	@BirthDate smalldatetime,\n";
			_commandLine += "	@PersonalNo varchar(40),\n";
			_commandLine += "	@Sex tinyint,\n";
			_commandLine += "	@Profession varchar(50),\n";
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
			_commandLine += "	@RespEmployee_ID int,\n";
			_commandLine += "	@CustomerNo int,\n";
			_commandLine += "	@Protected bit,\n";
			_commandLine += "	@speciality int,\n";
			_commandLine += "	@SocialSecurityOfficeNo VarChar(16)\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "	SET NOCOUNT OFF;\n";
			_commandLine += "	BEGIN TRAN\n";
			// A timestamp mismatch skips every write below but not the final SelectCustomer,
			// exactly as in the previous range.
			_commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor)\n";
			_commandLine += "	begin\n";
			_commandLine += "		if (@CustomerNo is null) \n";
			_commandLine += "		begin\n";
			// The generated number is only visible inside the procedure: @CustomerNo is not an
			// OUTPUT parameter, so the caller learns it only through what SelectCustomer returns.
			_commandLine += "		EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
			_commandLine += "		Set @CustomerNo = @CustomerNo\n";
			_commandLine += "		end\n";
			_commandLine += "	\n";
			_commandLine += "		UPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex,\n";
			_commandLine += "			CompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType\n";
			_commandLine += "		WHERE ActorID = @ActorID\n";
			_commandLine += "		\n";
			_commandLine += "		UPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality, SocialSecurityOfficeNo = @SocialSecurityOfficeNo\n";
			_commandLine += "		WHERE ActorID = @ActorID\n";
			_commandLine += "\n";
			_commandLine += "		if exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin\n";
			_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "		insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			// Phone rows are still maintained in this range; UpdateCustomer1685 drops these blocks
			// and writes the four numbers into MainActor columns instead.
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @ActorID) begin\n";
			_commandLine += "		if (NOT @Home IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 2\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Home IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Home, 2, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @ActorID) begin\n";
			_commandLine += "		if (NOT @Mobile IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 4\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Mobile IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Mobile, 4, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @ActorID) begin\n";
			_commandLine += "		if (NOT @Work IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 1\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Work IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Work, 1, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			_commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @ActorID) begin\n";
			_commandLine += "		if (NOT @Fax IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else\n";
			_commandLine += "		begin\n";
			_commandLine += "		DELETE Phone WHERE Actor_ID = @ActorID AND PhoneType_ID = 3\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "		else begin\n";
			_commandLine += "		if (NOT @Fax IS NULL)\n";
			_commandLine += "		begin\n";
			_commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@ActorID, @Fax, 3, 1)\n";
			_commandLine += "		end\n";
			_commandLine += "		end\n";
			_commandLine += "\n";
			_commandLine += "		end\n";
			_commandLine += "	\n";
			_commandLine += "Commit tran\n";
			_commandLine += "\n";
			// Same as the earlier script: this runs after the commit whether or not the timestamp
			// check passed.
			_commandLine += "  Exec SelectCustomer @ActorID\n";

			// The caller receives the same object type as the other two methods, so these versions
			// can be swapped without changing callers.
			sp.CommandLine = _commandLine;

		    return sp;
		}

		[OpusDB("UpdateCustomer", 2541, OpusAppVer.Opus62, 1640, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1685)]
		public SP UpdateCustomer1685()
		{
			// These constructor values mirror the attribute and must be changed together with it.
			SP sp = new SP("UpdateCustomer", OpusAppVer.Opus62, 1640, "", OpusAppVer.Opus62, 1685);

			// The reset clears any text a previous call appended to the shared field.
			_commandLine = "";
			_commandLine += "    CREATE PROCEDURE dbo.UpdateCustomer\n";
			_commandLine += "(\n";
			_commandLine += "	@ActorID int,\n";
			_commandLine += "	@TS_MainActor timestamp,\n";
			_commandLine += "	@ClassicID int,\n";
			_commandLine += "	@Active bit,\n";
			_commandLine += "	@Notes varchar(2000),\n";
			_commandLine += "	@Country varchar(50),\n";
			_commandLine += "	@HaveNBActor bit,\n";
			_commandLine += "	@Email varchar(50),\n";
			_commandLine += "	@CompanyName varchar(50),\n";
			_commandLine += "	@OrgNo varchar(50),\n";
			_commandLine += "	@Title varchar(20),\n";
			_commandLine += "	@FirstName varchar(50),\n";
			_commandLine += "	@LastName varchar(50),\n";
			_commandLine += "	@Initials varchar(5),\n";
			_commandLine += "	@BirthDate smalldatetime,\n";
			_commandLine += "	@PersonalNo varchar(40),\n";
			_commandLine += "	@Sex tinyint,\n";
			_commandLine += "	@Profession varchar(50),\n";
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
			_commandLine += "	@RespEmployee_ID int,\n";
			_commandLine += "	@CustomerNo int,\n";
			_commandLine += "	@Protected bit,\n";
			_commandLine += "	@speciality int,\n";
			_commandLine += "	@SocialSecurityOfficeNo VarChar(16),\n";
			// @InvoicingRefNo is the new last parameter and, like the others, has no default, so
			// an EXEC that does not supply it fails when the procedure is called.
			_commandLine += "	@InvoicingRefNo VarChar(16)\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "	SET NOCOUNT OFF;\n";
			_commandLine += "	BEGIN TRAN\n";
			// The concurrency guard is unchanged: with a stale @TS_MainActor, nothing below is
			// written.
			_commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor)\n";
			_commandLine += "	begin\n";
			_commandLine += "		if (@CustomerNo is null) \n";
			_commandLine += "		begin\n";
			_commandLine += "		EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
			_commandLine += "		Set @CustomerNo = @CustomerNo\n";
			_commandLine += "		end\n";
			_commandLine += "	\n";
			_commandLine += "		UPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex,\n";
			// Home, Work, Fax and Mobile now go straight into MainActor columns. A null parameter
			// stores null in the column instead of deleting a Phone row, and an existing Phone row
			// is neither read nor changed.
			_commandLine += "			CompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
			_commandLine += "		WHERE ActorID = @ActorID\n";
			_commandLine += "		\n";
			// InvoicingRefNo is written as given, null included, in the same statement as the
			// other CustomerActor columns.
			_commandLine += "		UPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo\n";
			_commandLine += "		WHERE ActorID = @ActorID\n";
			_commandLine += "\n";
			// The Address insert-or-update logic is the same as in the earlier scripts, including
			// the rule that a new row needs at least one of Address1, Address2, PostalCode or
			// City.
			_commandLine += "		if exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin\n";
			_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID\n";
			_commandLine += "		end\n";
			_commandLine += "		else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "		insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
			_commandLine += "		end\n";
			// The timestamp-guarded block now closes right after the Address step, because no
			// phone blocks follow in this range.
			_commandLine += "		end\n";
			_commandLine += "\n";
			// As before, the commit closes the transaction on both the matching and the
			// non-matching path.
			_commandLine += "Commit tran\n";
			_commandLine += "\n";
			// SelectCustomer still runs after a failed timestamp check, when nothing was written.
			_commandLine += "  Exec SelectCustomer @ActorID\n";

			// The shared field's text becomes the script of this SP; a later call to any of these
			// methods resets and rebuilds the field.
			sp.CommandLine = _commandLine;

		    return sp;
		}
		#endregion
	}
}
