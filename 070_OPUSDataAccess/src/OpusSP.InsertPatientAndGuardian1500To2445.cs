/*
 * Builds the T-SQL CREATE PROCEDURE scripts for the InsertPatient and InsertGuardian stored
 * procedures, one method per OpusAppVer/number range, each returning an SP that carries the
 * procedure name, the range values repeated from its OpusDB attribute, and the script in
 * CommandLine. Every method empties the shared _commandLine field, appends the script line by line
 * with explicit \n endings, and then copies it into the SP, so the field only ever holds the last
 * script built. The patient scripts insert one MainActor row and reuse its identity value as the
 * key for CustomerActor, PatientActor, Address and Phone rows inside one transaction, then return
 * the new patient through SelectPatientByID. The guardian scripts follow the same shape with a
 * GuardianActor row and a lnkPatientGuardian link to an existing patient, and end with
 * SelectGuardianByID.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// Contains all the spscripts.
	/// </summary>
	internal partial class OpusSP
	{
        /// <summary>
        /// The attribute and the SP constructor below carry the same name and the same two
        /// OpusAppVer/number pairs (Opus60/1404 and Opus62/1500), so both have to be edited
        /// together when the range changes.
        /// </summary>
        [OpusDB("InsertPatient", 485, OpusAppVer.Opus60, 1404, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP InsertPatient1500()
		{
            // The empty string passed between the two ranges is handed to SP unchanged; every
            // method in this class passes the same value.
            SP _sp = new SP("InsertPatient", OpusAppVer.Opus60, 1404, "", OpusAppVer.Opus62, 1500);
            // _commandLine is shared by every method of this class and is built with +=, so it
            // must be emptied first or the previous method's script would be prepended to this
            // one.
            _commandLine = "";
            // The script is a CREATE, not an ALTER, so running it expects that no procedure named
            // InsertPatient exists yet in dbo.
            _commandLine += "CREATE PROCEDURE [dbo].[InsertPatient]\n";
            _commandLine += "(\n";
            // @PatientID is an output parameter: the caller gets the new MainActor identity back
            // through it, in addition to the row returned by SelectPatientByID at the end.
            _commandLine += "	@PatientID int output,\n";
            // Only @SetCustomerNo, @RegDate, @RevDate and @CustomerNo have defaults; every other
            // parameter has none, so SQL Server rejects a call that leaves one of them out,
            // although an explicit NULL is accepted.
            _commandLine += "	@SetCustomerNo bit = 1,\n";
            _commandLine += "	@RespEmployee_ID int,\n";
            _commandLine += "	@RespBusiness_ID int,\n";
            _commandLine += "	@Country varchar(50),\n";
            _commandLine += "	@RegDate smalldatetime = null,\n";

            _commandLine += "	@RevDate smalldatetime = null,	\n";
            _commandLine += "	@CustomerNo int = null, \n";
            _commandLine += "	@CompanyName varchar(50),\n";

            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@Title varchar(20),\n";
            _commandLine += "	@FirstName varchar(50),\n";
            _commandLine += "	@LastName varchar(50),\n";
            _commandLine += "	@Initials varchar(5),\n";
            _commandLine += "	@BirthDate smalldatetime,\n";

            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Active bit,\n";
            _commandLine += "	@Quitted smalldatetime,\n";
            _commandLine += "	@Moved smalldatetime,\n";

            _commandLine += "	@Deceased smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";
            _commandLine += "	@CreationType tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@HaveNBActor bit,\n";

            _commandLine += "	@Protected bit,\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@Anestesia bit,\n";
            _commandLine += "	@SMS bit,\n";
            _commandLine += "	@Address1 varchar(50),\n";

            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";

            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@NBHealth bit,\n";

            _commandLine += "	@BoxNo varchar(5),\n";
            _commandLine += "	@OrthoRecord bit,\n";
            _commandLine += "	@OrthoRetention bit,\n";
            _commandLine += "	@OrthoRetDate smalldatetime,\n";
            _commandLine += "	@OrthoActive bit,\n";

            _commandLine += "	@OrthoActiveDate smalldatetime,\n";
            _commandLine += "	@EconomicResp_ID int,\n";
            _commandLine += "	@ShowPhone_ID int,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@SocialSecurityOfficeNo VarChar(16),\n";
            _commandLine += "	@PassportNo VarChar(50),\n";
            _commandLine += "	@EUCertificateNo VarChar(50)\n";

            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With NOCOUNT off, each INSERT below sends its own rows-affected message to the
            // client before the final result set arrives.
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";

            _commandLine += "\n";
            _commandLine += "--DECLARE @CustomerNo int\n";
            _commandLine += "--Declare @ActorID int \n";
            // XACT_ABORT ON makes any run-time error inside the transaction roll back everything,
            // so a failure in the PatientActor or Phone insert cannot leave a MainActor row
            // without its companion rows.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            // When @SetCustomerNo is above zero (the default is 1), SelectNewCustomerNo writes a
            // fresh number into @CustomerNo and any value the caller passed is replaced; with
            // @SetCustomerNo = 0 and @CustomerNo = 1234, the value 1234 is stored unchanged in
            // CustomerActor, and with @SetCustomerNo = 0 and no @CustomerNo, NULL is stored.
            _commandLine += "if(@SetCustomerNo > 0)\n";
            _commandLine += "BEGIN\n";
            // This call sits inside the transaction, so if a later insert fails, the work done
            // here is rolled back together with the patient rows.
            _commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
            _commandLine += "	Set @CustomerNo = @CustomerNo\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Missing registration and revision dates both fall back to the server's current time,
            // so a call that omits both stores the same moment in RegDate and RevDate.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "--Declare @PatientID int \n";
            _commandLine += "\n";
            // The MainActor row is written first because its identity value becomes the ActorID
            // that every other row in this procedure refers to.
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber)\n";
            _commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber);\n";
            _commandLine += "\n";
            // @@Identity returns the last identity value produced in the session, so it has to be
            // read straight after the MainActor insert and before the Address and Phone inserts
            // run.
            _commandLine += "set @PatientID = @@Identity\n";
            _commandLine += "\n";

            // CustomerActor and PatientActor each receive exactly one row keyed by the same
            // @PatientID, which ties the three tables to a single actor.
            _commandLine += "INSERT INTO CustomerActor\n";
            _commandLine += "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo)\n";
            _commandLine += "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo);\n";
            _commandLine += "\n";
            // Several inputs are stored under different column names here: @Quitted, @Moved and
            // @Deceased go to RegQuitted, RegMoved and RegDeceased, and @Anestesia goes to
            // AnaesthesiaWanted.
            _commandLine += "INSERT INTO PatientActor\n";
            _commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID, PassportNo, EUCertificateNo)\n";
            _commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID, @PassportNo, @EUCertificateNo);\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // An Address row is added when at least one of Address1, Address2, PostalCode or City
            // is non-null; MunicipalityCode and AddressDiffer alone do not trigger it. For
            // example, passing only @City still inserts a row with Priority 1, an empty Name and
            // the other address fields NULL.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR  @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Each non-null number produces its own Phone row with Priority 1 and a fixed
            // PhoneType_ID per parameter; with @Home set and @Work, @Fax and @Mobile all NULL,
            // exactly one row (@PatientID, @Home, 2, 1) is inserted.
            _commandLine += "if (@Home is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Home, 2, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Work is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Work, 1, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Fax is not null ) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Fax, 3, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Mobile is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Mobile, 4, 1)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "--Exec SelectPatientByID @PatientID\n";
            // The commit comes before the final select, so the returned row reflects data that is
            // already committed.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @PatientID\n";
            _commandLine += "\n";
            _commandLine += "--select @PatientID as ActorID\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @@Identity\n";
            _commandLine += "--SELECT @@Identity \n";
            // Runs after the transaction, so its result set, the patient just created, is what the
            // caller reads back from the call.
            _commandLine += "  Exec SelectPatientByID @PatientID\n";
            // The finished script is handed over through CommandLine; the method itself runs no
            // SQL.
            _sp.CommandLine = _commandLine;
            return _sp;
		}

        /// <summary>
        /// Covers the range Opus60/1500 to Opus62/1640, which starts where InsertPatient1500's
        /// range ends; the attribute and the constructor below must stay in step.
        /// </summary>
        [OpusDB("InsertPatient", 485, OpusAppVer.Opus60, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1640)]
        public SP InsertPatient1640()
        {
            // The script built below is the same text as in InsertPatient1500; only the range
            // values passed here and in the attribute differ.
            SP _sp = new SP("InsertPatient", OpusAppVer.Opus60, 1500, "", OpusAppVer.Opus62, 1640);
            // Emptied again because _commandLine is the same shared field the other methods append
            // to.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[InsertPatient]\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int output,\n";
            _commandLine += "	@SetCustomerNo bit = 1,\n";
            _commandLine += "	@RespEmployee_ID int,\n";
            _commandLine += "	@RespBusiness_ID int,\n";
            _commandLine += "	@Country varchar(50),\n";
            _commandLine += "	@RegDate smalldatetime = null,\n";

            _commandLine += "	@RevDate smalldatetime = null,	\n";
            _commandLine += "	@CustomerNo int = null, \n";
            _commandLine += "	@CompanyName varchar(50),\n";

            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@Title varchar(20),\n";
            _commandLine += "	@FirstName varchar(50),\n";
            _commandLine += "	@LastName varchar(50),\n";
            _commandLine += "	@Initials varchar(5),\n";
            _commandLine += "	@BirthDate smalldatetime,\n";

            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Active bit,\n";
            _commandLine += "	@Quitted smalldatetime,\n";
            _commandLine += "	@Moved smalldatetime,\n";

            _commandLine += "	@Deceased smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";
            _commandLine += "	@CreationType tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@HaveNBActor bit,\n";

            _commandLine += "	@Protected bit,\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@Anestesia bit,\n";
            _commandLine += "	@SMS bit,\n";
            _commandLine += "	@Address1 varchar(50),\n";

            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";

            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@NBHealth bit,\n";

            _commandLine += "	@BoxNo varchar(5),\n";
            _commandLine += "	@OrthoRecord bit,\n";
            _commandLine += "	@OrthoRetention bit,\n";
            _commandLine += "	@OrthoRetDate smalldatetime,\n";
            _commandLine += "	@OrthoActive bit,\n";

            _commandLine += "	@OrthoActiveDate smalldatetime,\n";
            _commandLine += "	@EconomicResp_ID int,\n";
            _commandLine += "	@ShowPhone_ID int,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@SocialSecurityOfficeNo VarChar(16),\n";
            _commandLine += "	@PassportNo VarChar(50),\n";
            _commandLine += "	@EUCertificateNo VarChar(50)\n";

            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";

            _commandLine += "\n";
            _commandLine += "--DECLARE @CustomerNo int\n";
            _commandLine += "--Declare @ActorID int \n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            // Same customer-number rule as before: a positive @SetCustomerNo replaces @CustomerNo
            // with a value from SelectNewCustomerNo, and zero keeps what the caller passed.
            _commandLine += "if(@SetCustomerNo > 0)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
            _commandLine += "	Set @CustomerNo = @CustomerNo\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "--Declare @PatientID int \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber)\n";
            _commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber);\n";
            _commandLine += "\n";
            // The identity value is captured before any other insert so that Address and Phone
            // rows link to the MainActor row and not to an identity generated later.
            _commandLine += "set @PatientID = @@Identity\n";
            _commandLine += "\n";

            _commandLine += "INSERT INTO CustomerActor\n";
            _commandLine += "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo)\n";
            _commandLine += "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo);\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO PatientActor\n";
            _commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID, PassportNo, EUCertificateNo)\n";
            _commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID, @PassportNo, @EUCertificateNo);\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The address is optional here too: all four of Address1, Address2, PostalCode and
            // City must be NULL for the Address insert to be skipped.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR  @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "if (@Home is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Home, 2, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Work is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Work, 1, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Fax is not null ) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Fax, 3, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Mobile is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Mobile, 4, 1)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "--Exec SelectPatientByID @PatientID\n";
            // XACT_ABORT ON earlier in the script means that reaching this commit implies every
            // insert above succeeded.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @PatientID\n";
            _commandLine += "\n";
            _commandLine += "--select @PatientID as ActorID\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @@Identity\n";
            _commandLine += "--SELECT @@Identity \n";
            _commandLine += "  Exec SelectPatientByID @PatientID\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus60, 1060, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP InsertGuardian1500()
		{
            // These values must match the OpusDB attribute above, as in the patient methods.
            SP _sp = new SP("InsertGuardian", OpusAppVer.Opus60, 1060, "", OpusAppVer.Opus62, 1500);
            _commandLine = "";
            // Unlike InsertPatient there is no output parameter, so the new guardian's ID reaches
            // the caller only through the result set of SelectGuardianByID.
            _commandLine += "CREATE PROCEDURE dbo.InsertGuardian\n";
            _commandLine += "(\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@FirstName varchar(50),\n";
            _commandLine += "@LastName varchar(50),\n";
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@GuardianType int, \n";
            _commandLine += "@Home varchar(30), \n";
            _commandLine += "@Work varchar(30), \n";
            _commandLine += "@Fax varchar(30), \n";
            _commandLine += "@Mobile varchar(30), \n";
            _commandLine += "@Address1 varchar(50),\n";
            _commandLine += "@address2 varchar(50),\n";
            _commandLine += "@PostalCode varchar(10),\n";
            _commandLine += "@City varchar(50),\n";
            _commandLine += "@MunicipalityCode VarChar(4),\n";
            _commandLine += "@AddressDiffer bit,\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@CreationType tinyint,\n";
            _commandLine += "@CompanyName varchar(50),\n";
            _commandLine += "@OrgNo varchar(50),\n";
            _commandLine += "@Title varchar(20),\n";
            _commandLine += "@Initials varchar(5),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Notes varchar(2000)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF\n";
            _commandLine += "\n";
            // @ActorID is a local variable that holds the new guardian's identity value for the
            // rest of the script.
            _commandLine += "DECLARE @ActorID int\n";
            _commandLine += "	\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            // RegDate and RevDate are always set to getDate() and Active to 1 here; the caller
            // cannot supply them.
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes)\n";
            _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes);\n";
            _commandLine += "\n";
            // Read straight after the MainActor insert, so it holds that row's identity before the
            // GuardianActor or Phone inserts run.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += "\n";
            // GuardianActor stores only the actor ID; all the personal fields went into MainActor
            // above.
            _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // Links the new guardian to the patient given by @Patient_ID; @Patient_ID is not
            // checked in this script, so what happens for an unknown ID depends on the table's own
            // constraints.
            _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType)  VALUES(@Patient_ID, @ActorID, @GuardianType)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // Same rule as in the patient scripts: any non-null value among Address1, Address2,
            // PostalCode or City inserts one Address row keyed by @ActorID.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Each of Home, Work, Mobile and Fax that is not NULL becomes a separate Phone row
            // with Priority 1 for the guardian; all four NULL inserts no Phone rows.
            _commandLine += "if (@Home is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Work is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Mobile is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Fax is not null ) begin\n";
            _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	COMMIT TRAN\n";
            _commandLine += "\n";

            // Runs after COMMIT TRAN, so the guardian row it returns is already committed; RETURN
            // then ends the procedure.
            _commandLine += "exec SelectGuardianByID @ActorID\n";
            _commandLine += "	RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
		}

        /// <summary>
        /// Covers Opus62/1500 to Opus62/1687 and takes the same parameters as InsertGuardian1500,
        /// but stores phone numbers differently.
        /// </summary>
        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1687)]
        public SP InsertGuardian1687()
        {
            // The range values repeat the attribute above and must be kept identical to it.
            SP _sp = new SP("InsertGuardian", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus62, 1687);
            // Reset because _commandLine is the shared field, as in every method here.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertGuardian\n";
            _commandLine += "(\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@FirstName varchar(50),\n";
            _commandLine += "@LastName varchar(50),\n";
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@GuardianType int, \n";
            _commandLine += "@Home varchar(30), \n";
            _commandLine += "@Work varchar(30), \n";
            _commandLine += "@Fax varchar(30), \n";
            _commandLine += "@Mobile varchar(30), \n";
            _commandLine += "@Address1 varchar(50),\n";
            _commandLine += "@address2 varchar(50),\n";
            _commandLine += "@PostalCode varchar(10),\n";
            _commandLine += "@City varchar(50),\n";
            _commandLine += "@MunicipalityCode VarChar(4),\n";
            _commandLine += "@AddressDiffer bit,\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@CreationType tinyint,\n";
            _commandLine += "@CompanyName varchar(50),\n";
            _commandLine += "@OrgNo varchar(50),\n";
            _commandLine += "@Title varchar(20),\n";
            _commandLine += "@Initials varchar(5),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Notes varchar(2000)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ActorID int\n";
            _commandLine += "	\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "INSERT INTO MainActor\n";
            // Here @Home, @Work, @Fax and @Mobile go into the Home, Work, Fax and Mobile columns
            // of MainActor, and no Phone rows are written; a NULL parameter simply leaves that
            // column NULL.
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile)\n";
            _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile);\n";
            _commandLine += "\n";
            // The identity is captured before the GuardianActor, link and Address inserts, which
            // all key on it.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // The patient link is created in the same transaction as the guardian rows, so a
            // failure here also removes the MainActor and GuardianActor rows.
            _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType)  VALUES(@Patient_ID, @ActorID, @GuardianType)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // Address handling is the same as in InsertGuardian1500; only the phone storage
            // changed in this script.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // No Phone inserts come before this commit, unlike InsertGuardian1500.
            _commandLine += "	COMMIT TRAN\n";
            _commandLine += "\n";

            // The new guardian is returned as a result set, because the procedure has no output
            // parameter.
            _commandLine += "exec SelectGuardianByID @ActorID\n";
            _commandLine += "	RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers Opus62/1682 to Opus71/2445 and keeps the MainActor phone columns from
        /// InsertGuardian1687, with two changes further down.
        /// </summary>
        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus62, 1682, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2445)]
        public SP InsertGuardian2445()
        {
            // Both range pairs here must match the OpusDB attribute above.
            SP _sp = new SP("InsertGuardian", OpusAppVer.Opus62, 1682, "", OpusAppVer.Opus71, 2445);
            // Emptied first so that nothing built by an earlier method leaks into this script.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertGuardian\n";
            _commandLine += "(\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@FirstName varchar(50),\n";
            _commandLine += "@LastName varchar(50),\n";
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@GuardianType int, \n";
            _commandLine += "@Home varchar(30), \n";
            _commandLine += "@Work varchar(30), \n";
            _commandLine += "@Fax varchar(30), \n";
            _commandLine += "@Mobile varchar(30), \n";
            _commandLine += "@Address1 varchar(50),\n";
            _commandLine += "@address2 varchar(50),\n";
            _commandLine += "@PostalCode varchar(10),\n";
            _commandLine += "@City varchar(50),\n";
            _commandLine += "@MunicipalityCode VarChar(4),\n";
            _commandLine += "@AddressDiffer bit,\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@CreationType tinyint,\n";
            _commandLine += "@CompanyName varchar(50),\n";
            _commandLine += "@OrgNo varchar(50),\n";
            _commandLine += "@Title varchar(20),\n";
            // @Initials is varchar(6) in this script; the earlier guardian scripts and both
            // patient scripts declare it as varchar(5).
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Notes varchar(2000)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ActorID int\n";
            // Declared alongside @ActorID and filled from MainActor after the insert.
            _commandLine += "	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "	\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "INSERT INTO MainActor\n";
            // Same column list as InsertGuardian1687: the four phone numbers are stored on the
            // MainActor row rather than in Phone.
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile)\n";
            _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile);\n";
            _commandLine += "\n";
            _commandLine += "set @ActorID = @@Identity\n";
            // Reads DisplayedPersonalNo from the MainActor row just inserted, found by @ActorID,
            // so it depends on @ActorID already holding this insert's identity value.
            _commandLine += "		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @ActorID) \n";
            _commandLine += "\n";
            _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // The patient link uses the same @ActorID, so the guardian, its GuardianActor row and
            // the link all refer to one actor.
            _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType)  VALUES(@Patient_ID, @ActorID, @GuardianType)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // Optional address: inserted only when at least one of the four address fields is
            // non-null, keyed by @ActorID with Priority 1.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "	COMMIT TRAN\n";
            _commandLine += "\n";
            // The result set from SelectGuardianByID is the only way this procedure returns the
            // new guardian's ID.
            _commandLine += "exec SelectGuardianByID @ActorID\n";
            _commandLine += "	RETURN\n";
            // Passes the finished script to the SP; nothing is executed against the database in
            // this method.
            _sp.CommandLine = _commandLine;
            return _sp;
        }
    }
}
