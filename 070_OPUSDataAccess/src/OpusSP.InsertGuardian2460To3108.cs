/*
 * Builds five successive definitions of the dbo.InsertGuardian stored procedure as T-SQL text,
 * each wrapped in an SP object tagged with the build range it covers. Each method clears the
 * shared _commandLine member, appends the procedure source piece by piece, then copies the
 * finished text into SP.CommandLine, so two builders must not run at once on one instance. The
 * ranges chain: each method's starting build (2445, 2460, 2555, 2798, 2874) is the previous
 * method's ending build, and the OpusDB attribute repeats the range given to the SP constructor.
 * Every definition inserts a MainActor row, a GuardianActor row and a patient link in one
 * transaction, may add an address, then returns the new guardian through SelectGuardianByID.
 */
using OPUS;
using OPUS.Main;

namespace OPUS.DataAccess 
{
    using System.Data.SqlClient;
    using System.Windows.Forms;

	/// <summary>
    /// Opus.DataAccess.OpusSP
	/// </summary>
	internal partial class OpusSP 
	{
        #region InsertGuardian

        #region 24.60
        /// <summary>
        /// Anmaler/informant registreras via sköterskans sida och ska visas i listan över Anmälare.
        /// </summary>
        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus71, 2445, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2460)]
        public SP InsertGuardian2460()
        {
            // The constructor gets the same procedure name and build range, 2445 to 2460, as the
            // OpusDB attribute above, so a change to one range must be made to the other as well.
            SP _SP= new SP("InsertGuardian", OpusAppVer.Opus71, 2445, "", OpusAppVer.Opus71, 2460);
            // _commandLine is a class member, not a local, so it is reset before appending;
            // otherwise text left by another builder would come before CREATE PROCEDURE and the
            // script would fail.
            _commandLine = "";

                        // The script uses CREATE PROCEDURE rather than ALTER, so SQL Server
                        // accepts it only where no dbo.InsertGuardian exists yet.
                        _commandLine += "CREATE PROCEDURE dbo.InsertGuardian\n";
                        _commandLine += "(\n";
                        // Every parameter line ends in a comma except the last one before the
                        // closing parenthesis, so adding a parameter means moving that comma as
                        // well.
                        _commandLine += "@Patient_ID int,\n";
                        _commandLine += "@FirstName varchar(50),\n";
                        _commandLine += "@LastName varchar(50),\n";
                        _commandLine += "@Sex tinyint,\n";
                        // GuardianType is not stored on the actor; it only goes into the
                        // lnkPatientGuardian row below.
                        _commandLine += "@GuardianType int, \n";
                        _commandLine += "@Home varchar(30), \n";
                        _commandLine += "@Work varchar(30), \n";
                        _commandLine += "@Fax varchar(30), \n";
                        _commandLine += "@Mobile varchar(30), \n";
                        // The four address parameters are written only by the conditional Address
                        // insert, never to MainActor.
                        _commandLine += "@Address1 varchar(50),\n";
                        _commandLine += "@address2 varchar(50),\n";
                        _commandLine += "@PostalCode varchar(10),\n";
                        _commandLine += "@City varchar(50),\n";
                        // MunicipalityCode and AddressDiffer are stored with the address but do
                        // not count toward the test that decides whether the address row is
                        // written.
                        _commandLine += "@MunicipalityCode VarChar(4),\n";
                        _commandLine += "@AddressDiffer bit,\n";
                        _commandLine += "@Email varchar(50),\n";
                        // CreationType is stored on the MainActor row as given; ActorType, by
                        // contrast, is fixed in the INSERT.
                        _commandLine += "@CreationType tinyint,\n";
	_commandLine += "@CompanyName varchar(50),\n";
	_commandLine += "@OrgNo varchar(50),\n";
	_commandLine += "@Title varchar(20),\n";
	_commandLine += "@Initials varchar(6),\n";
	_commandLine += "@BirthDate smalldatetime,\n";
	_commandLine += "@PersonalNo varchar(40),\n";
	_commandLine += "@Profession varchar(50),\n";
	_commandLine += "@Notes varchar(2000),\n";
	// The two trailing parameters have defaults of 0, so a caller can omit them; all parameters
	// above have no default and must be supplied.
	_commandLine += "@GuardianAccess bit = 0,\n";
	_commandLine += "@HasBeenSet bit = 0\n";

	_commandLine += ")\n";
	_commandLine += "AS\n";
    // With NOCOUNT OFF, SQL Server sends a row-count message for each INSERT below before the
    // result set from SelectGuardianByID.
    _commandLine += "	SET NOCOUNT OFF\n";
    _commandLine += "\n";
    // @ActorID carries the new actor's identity value into the GuardianActor, lnkPatientGuardian
    // and Address inserts and the final select.
    _commandLine += "DECLARE @ActorID int\n";
    _commandLine += "	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
        _commandLine += "	\n";
        // XACT_ABORT ON makes any runtime error in the inserts roll back the whole transaction, so
        // a MainActor row is never left without its GuardianActor and link rows.
        _commandLine += "	SET XACT_ABORT ON\n";
        _commandLine += "	BEGIN TRAN\n";
                        // The actor is created with ActorType fixed at 2, RegDate and RevDate both
                        // set to the server's current time, and Active set to 1.
                        _commandLine += "INSERT INTO MainActor\n";
                        _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile)\n";
                        _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile);\n";
                        _commandLine += "\n";
                        // @@Identity holds the last identity value generated in the session, so it
                        // has to be read right after the MainActor insert, before any later insert
                        // can replace it.
                        _commandLine += "set @ActorID = @@Identity\n";
                        // DisplayedPersonalNo is not in the insert column list, so the value read
                        // here is whatever the table supplies for the new row.
                        _commandLine += "		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @ActorID) \n";
                        _commandLine += "\n";
	// The GuardianActor row reuses the MainActor identity as its ActorID, so both rows share one
	// key.
	_commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
	_commandLine += "	\n";
	_commandLine += "\n";
	// The link row ties the patient to the new guardian; GuardianAccess and HasBeenSet come from
	// the parameters, which default to 0.
	_commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType, GuardianAccess, HasBeenSet)  VALUES(@Patient_ID, @ActorID, @GuardianType, @GuardianAccess, @HasBeenSet)\n";
	_commandLine += "	\n";
	_commandLine += "\n";
    // The address row is written when at least one of the four fields is non-null; for example,
    // with only @City given, a row is inserted whose Address1, Address2 and PostalCode are null.
    _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                        // The address is stored with Priority 1 and a constant Name, linked to the
                        // guardian through Actor_ID.
                        _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
                        _commandLine += "end\n";
                        _commandLine += "\n";
	// The commit comes before the select, so SelectGuardianByID reads rows that are already
	// committed.
	_commandLine += "	COMMIT TRAN\n";
	_commandLine += "\n";
	// The result set from SelectGuardianByID for the new actor is what the procedure returns to
	// its caller.
	_commandLine += "exec SelectGuardianByID @ActorID\n";
	_commandLine += "	RETURN\n";
            // The assembled script becomes the SP's CommandLine; the method itself runs nothing
            // against the database.
            _SP.CommandLine=_commandLine;
            return _SP;
		}
		#endregion

        #region 24.71
        /// <summary>
        /// Covers builds 2460 to 2555, starting where InsertGuardian2460 ends; compared with that
        /// version, only the GuardianSMS parameter and link column are new.
        /// </summary>
        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus71, 2460, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2555)]
        public SP InsertGuardian2555()
        {
            // Name and range match the attribute above; keep the two in step.
            SP _SP = new SP("InsertGuardian", OpusAppVer.Opus71, 2460, "", OpusAppVer.Opus71, 2555);
            // Cleared because _commandLine is shared with the other builders in this class.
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
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Notes varchar(2000),\n";
            _commandLine += "@GuardianAccess bit = 0,\n";
            // HasBeenSet now needs a trailing comma because GuardianSMS follows it as the new last
            // parameter.
            _commandLine += "@HasBeenSet bit = 0,\n";
            // GuardianSMS defaults to 0, so callers written for the earlier parameter list still
            // work unchanged.
            _commandLine += "@GuardianSMS bit = 0\n";

            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ActorID int\n";
            _commandLine += "	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "	\n";
            // XACT_ABORT ON turns any failure in the inserts into a full rollback of the
            // transaction opened on the next line.
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile)\n";
            _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile);\n";
            _commandLine += "\n";
            // Read at once so the identity belongs to the MainActor insert and not to a later
            // insert.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += "		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @ActorID) \n";
            _commandLine += "\n";
            _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // GuardianSMS is stored only on the patient link, not on the actor, so the same person
            // could carry different values for different patients.
            _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType, GuardianAccess, HasBeenSet, GuardianSMS)  VALUES(@Patient_ID, @ActorID, @GuardianType, @GuardianAccess, @HasBeenSet, @GuardianSMS)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // Same rule as before: any one non-null field among Address1, Address2, PostalCode and
            // City triggers the Address insert.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "	COMMIT TRAN\n";
            _commandLine += "\n";
            // Runs after COMMIT and returns the new guardian as the procedure's result set.
            _commandLine += "exec SelectGuardianByID @ActorID\n";
            _commandLine += "	RETURN\n";
            // The builder returns the script text; executing it is left to whoever consumes the
            // SP.
            _SP.CommandLine = _commandLine;
            return _SP;
        }
        #endregion

        #region 27.98
        /// <summary>
        /// Ny kolumn för informanten att dennes D-nummer ej ska maskas i utskrifstläget.
        /// </summary>
        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus71, 2555, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2798)]
        public SP InsertGuardian2798()
        {
            // Same range as the attribute above, 2555 to 2798.
            SP _SP = new SP("InsertGuardian", OpusAppVer.Opus71, 2555, "", OpusAppVer.Opus71, 2798);
            // Reset before appending, since text from another builder may still be in
            // _commandLine.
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
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Notes varchar(2000),\n";
            _commandLine += "@GuardianAccess bit = 0,\n";
            _commandLine += "@HasBeenSet bit = 0,\n";
            // HasDNumber is placed before GuardianSMS, so GuardianSMS stays last and keeps the
            // only parameter line without a comma.
            _commandLine += "@HasDNumber bit = 0,\n";
            _commandLine += "@GuardianSMS bit = 0\n";

            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF\n";
            _commandLine += "\n";
            // @ActorID is set from the MainActor insert and used for every later row.
            _commandLine += "DECLARE @ActorID int\n";
            _commandLine += "	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "	\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "INSERT INTO MainActor\n";
            // The column list is left open here, without its closing parenthesis, so the extra
            // columns can be appended as separate pieces.
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile";
            // The added column has to sit in the same position as its value in the VALUES list,
            // which is built the same way below.
            _commandLine += ", HasDNumber";
            _commandLine += ")\n";
            // The value list is also left open, mirroring the column list above, so the two lists
            // stay aligned pair by pair.
            _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile";
            // @HasDNumber matches the HasDNumber column appended above; it defaults to 0 when the
            // caller leaves it out.
            _commandLine += ", @HasDNumber";
            _commandLine += ");\n";
            _commandLine += "\n";
            // Captured straight after the actor insert, before the GuardianActor insert.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += "		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @ActorID) \n";
            _commandLine += "\n";
            _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // The link insert is unchanged from the previous version; the new flag lives only on
            // MainActor.
            _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType, GuardianAccess, HasBeenSet, GuardianSMS)  VALUES(@Patient_ID, @ActorID, @GuardianType, @GuardianAccess, @HasBeenSet, @GuardianSMS)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // Any one non-null address field is enough for the Address insert to run.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "	COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "exec SelectGuardianByID @ActorID\n";
            _commandLine += "	RETURN\n";
            // The full script is stored on the SP and handed back.
            _SP.CommandLine = _commandLine;
            return _SP;
        }
        #endregion

        #region 28.74
        /// <summary>
        /// Ny kolumn för informanten att dennes testnummer ej ska maskas i utskrifstläget.
        /// </summary>
        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus71, 2798, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2874)]
        public SP InsertGuardian2874()
        {
            // Same range as the attribute above, 2798 to 2874.
            SP _SP = new SP("InsertGuardian", OpusAppVer.Opus71, 2798, "", OpusAppVer.Opus71, 2874);
            // Cleared first because _commandLine is shared by every builder in the class.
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
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Notes varchar(2000),\n";
            _commandLine += "@GuardianAccess bit = 0,\n";
            _commandLine += "@HasBeenSet bit = 0,\n";
            _commandLine += "@HasDNumber bit = 0,\n";
            // Defaults to 0 like the other flags, so calls that omit it still match the procedure.
            _commandLine += "@HasTestNumber bit = 0,\n";
            _commandLine += "@GuardianSMS bit = 0\n";

            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ActorID int\n";
            _commandLine += "	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "	\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile";
            // Two extra columns, in this order, must match the two values appended to the VALUES
            // list below.
            _commandLine += ", HasDNumber, HasTestNumber";
            _commandLine += ")\n";
            _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile";
            // Order matches the columns above: @HasDNumber fills HasDNumber and @HasTestNumber
            // fills HasTestNumber.
            _commandLine += ", @HasDNumber, @HasTestNumber";
            _commandLine += ");\n";
            _commandLine += "\n";
            // Identity of the new MainActor row, read before any other insert runs.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += "		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @ActorID) \n";
            _commandLine += "\n";
            _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // The link insert keeps the same columns as the two previous versions.
            _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType, GuardianAccess, HasBeenSet, GuardianSMS)  VALUES(@Patient_ID, @ActorID, @GuardianType, @GuardianAccess, @HasBeenSet, @GuardianSMS)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "	COMMIT TRAN\n";
            _commandLine += "\n";
            // Returns the inserted guardian to the caller after the commit.
            _commandLine += "exec SelectGuardianByID @ActorID\n";
            _commandLine += "	RETURN\n";
            // The finished script is stored on the SP.
            _SP.CommandLine = _commandLine;
            return _SP;
        }
        #endregion

        #region 30.108
        /// <summary>
        /// Ny kolumn för informanten att dennes &amp;apos;65+ Test nr&amp;apos; ej ska maskas i utskrifstläget.
        /// </summary>
        [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus71, 2874, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3096)]
        public SP InsertGuardian3108()
        {
            // Same name and range, 2874 to 3096, as the attribute above.
            SP _SP = new SP("InsertGuardian", OpusAppVer.Opus71, 2874, "", OpusAppVer.Opus71, 3096);
            // Reset so nothing from an earlier builder comes before CREATE PROCEDURE.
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
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Notes varchar(2000),\n";
            _commandLine += "@GuardianAccess bit = 0,\n";
            _commandLine += "@HasBeenSet bit = 0,\n";
            _commandLine += "@HasDNumber bit = 0,\n";
            _commandLine += "@HasTestNumber bit = 0,\n";
            // Defaults to 0, so callers written for the earlier versions can still call without
            // it.
            _commandLine += "@HasTestNumber65 bit = 0,\n";
            _commandLine += "@GuardianSMS bit = 0\n";

            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ActorID int\n";
            _commandLine += "	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "	\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile";
            // Three extra columns; their order must match the three values appended to the VALUES
            // list below.
            _commandLine += ", HasDNumber, HasTestNumber, HasTestNumber65";
            _commandLine += ")\n";
            _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile";
            // Values in the same order as the appended columns: HasDNumber, HasTestNumber,
            // HasTestNumber65.
            _commandLine += ", @HasDNumber, @HasTestNumber, @HasTestNumber65";
            _commandLine += ");\n";
            _commandLine += "\n";
            // Identity from the MainActor insert, used as the key of every row that follows.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += "		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @ActorID) \n";
            _commandLine += "\n";
            _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // The patient link still receives GuardianSMS; none of the three flags above appear on
            // it.
            _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType, GuardianAccess, HasBeenSet, GuardianSMS)  VALUES(@Patient_ID, @ActorID, @GuardianType, @GuardianAccess, @HasBeenSet, @GuardianSMS)\n";
            _commandLine += "	\n";
            _commandLine += "\n";
            // The address is added only when one of Address1, Address2, PostalCode or City is
            // non-null.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer,  Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Commits the actor, guardian, link and optional address rows together.
            _commandLine += "	COMMIT TRAN\n";
            _commandLine += "\n";
            // After the commit, the new guardian is returned as the procedure's result set.
            _commandLine += "exec SelectGuardianByID @ActorID\n";
            _commandLine += "	RETURN\n";
            // The text goes on the SP; running it is left to whoever consumes the returned object.
            _SP.CommandLine = _commandLine;
            return _SP;
        }
        #endregion
        #endregion

    }
}
