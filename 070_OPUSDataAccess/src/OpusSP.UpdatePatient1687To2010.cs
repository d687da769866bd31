/*
 * Builds three successive versions of the SQL Server stored procedure UpdatePatient as text and
 * returns each one wrapped in an SP object, without running any SQL. Each method passes the SP
 * constructor a start version/build and an end version/build. The end pair of one method matches
 * the start pair of the next (Opus62 1685→1687, Opus62 1687→Opus71 1983, Opus71 1983→2010), so the
 * three form a chain. All three build their text in the shared _commandLine field, so two of these
 * calls must not run at the same time on one instance. The versions differ only in parameter types
 * and widths: BirthDate, Initials, Email and BoxNo.
 */
using OPUS.Main ;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
		/// <summary>
		/// Returns the UpdatePatient definition for builds 1685 to 1687. The version and build
		/// values in the attribute repeat those passed to the SP constructor below, so a change to
		/// one should be made in both.
		/// </summary>
		[OpusDB("UpdatePatient", 670, OpusAppVer.Opus62, 1685, OPUS.Main.OpusBuild.General , OpusAppVer.Opus62,1687)]  	public SP UpdatePatient1687()
		{
			// The constructor gets the procedure name, the start version/build, an empty string,
			// and the end version/build, in that order; the next two methods follow the same
			// pattern.
			SP sp = new SP("UpdatePatient", OpusAppVer.Opus62, 1685, "", OpusAppVer.Opus62,1687);
			// _commandLine is a field shared by every method of this partial class, so it is
			// cleared first; without this, text left by an earlier call would come before the
			// CREATE.
			_commandLine = "";
			// The script uses CREATE rather than ALTER, so SQL Server rejects it if a procedure
			// named UpdatePatient already exists in the database.
			_commandLine +="CREATE PROCEDURE [dbo].[UpdatePatient]\n";
			_commandLine +="(\n";
			_commandLine +="	@PatientID int,\n";
			// Row-version value the caller read earlier; it is compared with TS_MainActor below to
			// detect a concurrent change.
			_commandLine +="	@ts_Patient timestamp,\n";
			_commandLine +="	@RespEmployee_ID int,\n";
			_commandLine +="	@RespBusiness_ID int,\n";
			// Only parameters with a default (Country, CompanyName, Profession, UpdateRegDate,
			// UpdateRevDate) may be left out by the caller; every other parameter must be
			// supplied, even if its value is NULL.
			_commandLine +="	@Country varchar(50) = null,\n";
			_commandLine +="	@CustomerNo int,\n";
			_commandLine +="	@CompanyName varchar(50) = null,\n";
			_commandLine +="	@OrgNo varchar(50),\n";
			_commandLine +="	@Title varchar(20),\n";
			_commandLine +="	@FirstName varchar(50),\n";
			_commandLine +="	@LastName varchar(50),\n";
			_commandLine +="	@Initials varchar(5),\n";
			_commandLine +="	@PersonalNo varchar(40),\n";
			_commandLine +="	@Sex tinyint,\n";
			_commandLine +="	@Active bit,\n";
			_commandLine +="	@Quitted smalldatetime,\n";
			_commandLine +="	@Moved smalldatetime,\n";
			_commandLine +="	@Deceased smalldatetime,\n";
			_commandLine +="	@Notes varchar(2000),\n";
			_commandLine +="	@CreationType tinyint,\n";
			_commandLine +="	@Profession varchar(50) = null,\n";
			_commandLine +="	@HaveNBActor bit,\n";
			_commandLine +="	@UpdateRegDate bit = 1,\n";
			_commandLine +="	@UpdateRevDate bit = 1 ,\n";
			_commandLine +="	@Protected bit,\n";
			_commandLine +="	@Email varchar(50),\n";
			_commandLine +="	@Anestesia bit,\n";
			// smalldatetime only holds dates from 1900-01-01 to 2079-06-06, to the minute, so
			// birth dates before 1900 cannot be passed in this version; the later versions declare
			// this parameter as datetime.
			_commandLine +="	@BirthDate smalldatetime,\n";
			_commandLine +="	@SMS bit,\n";
			_commandLine +="	@Address1 varchar(50),\n";
			_commandLine +="	@Address2 varchar(50),\n";
			_commandLine +="	@PostalCode varchar(10),\n";	
			_commandLine +="	@City varchar(50),\t\n";
			_commandLine +="	@MunicipalityCode varchar(4),\n";
			_commandLine +="	@AddressDiffer bit,\n";
			_commandLine +="	@Home varchar(30), \n";
			_commandLine +="	@Work varchar(30), \n";
			_commandLine +="	@Fax varchar(30), \n";
			_commandLine +="	@Mobile varchar(30), \n";
			_commandLine +="	@NBHealth bit,\n";
			_commandLine +="	@BoxNo varchar(6),\n";
			_commandLine +="	@OrthoRecord bit,\n";
			_commandLine +="	@OrthoRetention bit,\n";
			_commandLine +="	@OrthoRetDate smalldatetime,\n";
			_commandLine +="	@OrthoActive bit,\n";
			_commandLine +="	@OrthoActiveDate smalldatetime,\n";
			_commandLine +="	@EconomicResp_ID int,\n";
			_commandLine +="	@ShowPhone_ID int,\n";
			_commandLine +="	@AccountNumber VarChar(20),\n";
			_commandLine +="	@SocialSecurityOfficeNo VarChar(16),\n";
			_commandLine +="	@PassportNo VarChar(50),\n";
			_commandLine +="	@EUCertificateNo VarChar(50),\n";
			_commandLine +="	@InvoicingRefNo VarChar(50),\n";
			_commandLine +="	@User_ID int, \n";
			_commandLine +="	@Locked bit\n";
			_commandLine +=")\n";
			_commandLine +="AS\n";
			// With NOCOUNT OFF, each UPDATE and INSERT sends a row count to the client. XACT_ABORT
			// ON makes any runtime error roll back the whole transaction, so the writes to
			// MainActor, CustomerActor, PatientActor and Address succeed or fail as one.
			_commandLine +="	SET NOCOUNT OFF;\n";
			_commandLine +="	SET XACT_ABORT ON;\n";
			_commandLine +="	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
			_commandLine +="	BEGIN TRAN\n";
			// Optimistic concurrency: the writes run only if the patient row still carries the
			// timestamp the caller sent. If the timestamp differs or the ID is unknown, no error
			// is raised; the empty transaction still commits and the patient is still returned, so
			// a stale update can only be seen from the row counts and the returned row.
			_commandLine +="	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
			_commandLine +="	begin\n";
			_commandLine +="\n";
			_commandLine +="	         UPDATE    MainActor\n";
			// RevDate is set from the server clock on every successful update; no parameter
			// controls it.
			_commandLine +="		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
			_commandLine +="                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
			_commandLine +="		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
			_commandLine +="		WHERE     ActorID = @PatientID;\n";
			_commandLine +="		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID) \n";
			_commandLine +="		\n";
			// The ALTER TABLE statements sit inside a SQL block comment and never execute, so the
			// CHK_CustomerActor_Protected constraint stays enforced. A value it rejects raises an
			// error, and XACT_ABORT then rolls back the MainActor update as well.
			_commandLine +="/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
			_commandLine +="CHK_CustomerActor_Protected;*/\n";
			// If the patient has no CustomerActor row, this UPDATE affects zero rows and the
			// procedure carries on without error; the PatientActor update below behaves the same
			// way.
			_commandLine +="		UPDATE  CustomerActor\n";
			_commandLine +="			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked\n";
			_commandLine +="		WHERE ActorID = @PatientID; \t\n";
			_commandLine +="/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
			_commandLine +="\n";
			_commandLine +="		UPDATE  PatientActor\n";
			_commandLine +="			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
			_commandLine +="				OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
			_commandLine +="				ShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo\n";
			_commandLine +="		WHERE ActorID = @PatientID; \t\n";
			_commandLine +="\n";
			// Upsert of the address. When any Address row exists for the patient, every such row
			// is overwritten with the same values, because the WHERE clause filters only on
			// Actor_ID and not on Priority.
			_commandLine +="              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
			_commandLine +="	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
			_commandLine +="              end\n";
			// An address row is only created when at least one of Address1, Address2, PostalCode
			// or City is non-null. For example, all four NULL with AddressDiffer = 1 inserts
			// nothing, and that AddressDiffer value is dropped.
			_commandLine +="	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			// A new row always gets Priority 1 and an empty Unicode Name.
			_commandLine +="	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
			_commandLine +="	end\n";		
			// Closes the timestamp check, so the COMMIT below runs whether or not anything was
			// written.
			_commandLine +="	end\n";	
			_commandLine +="\n";	
			_commandLine +="	Commit tran\n";	
			_commandLine +="\n";	
			// Runs after the commit, outside the transaction, and returns the patient's current
			// data as the procedure's result set.
			_commandLine +="	Exec SelectPatientByID @PatientID\n";

			// Only the script text is stored on the SP object; running it is left to whoever
			// receives the returned object.
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Returns the definition for Opus62 build 1687 to Opus71 build 1983. It is the same as the
		/// previous version except that BirthDate is datetime, and DECLARE now comes before SET
		/// XACT_ABORT.
		/// </summary>
		[OpusDB("UpdatePatient", 670, OpusAppVer.Opus62, 1687, OPUS.Main.OpusBuild.General , OpusAppVer.Opus71,1983)]  		public SP UpdatePatient1983()
		{
			// The start pair (Opus62, 1687) equals the end pair of UpdatePatient1687, which links
			// the two definitions.
			SP sp = new SP("UpdatePatient", OpusAppVer.Opus62, 1687, "", OpusAppVer.Opus71, 1983);
			// This reset of the shared field is needed for the same reason as in the first method.
			_commandLine = "";
			_commandLine +="CREATE PROCEDURE [dbo].[UpdatePatient]\n";
			_commandLine +="(\n";
			_commandLine +="	@PatientID int,\n";
			_commandLine +="	@ts_Patient timestamp,\n";
			_commandLine +="	@RespEmployee_ID int,\n";
			_commandLine +="	@RespBusiness_ID int,\n";
			_commandLine +="	@Country varchar(50) = null,\n";
			_commandLine +="	@CustomerNo int,\n";
			_commandLine +="	@CompanyName varchar(50) = null,\n";
			_commandLine +="	@OrgNo varchar(50),\n";
			_commandLine +="	@Title varchar(20),\n";
			_commandLine +="	@FirstName varchar(50),\n";
			_commandLine +="	@LastName varchar(50),\n";
			_commandLine +="	@Initials varchar(5),\n";
			_commandLine +="	@PersonalNo varchar(40),\n";
			_commandLine +="	@Sex tinyint,\n";
			_commandLine +="	@Active bit,\n";
			_commandLine +="	@Quitted smalldatetime,\n";
			_commandLine +="	@Moved smalldatetime,\n";
			_commandLine +="	@Deceased smalldatetime,\n";
			_commandLine +="	@Notes varchar(2000),\n";
			_commandLine +="	@CreationType tinyint,\n";
			_commandLine +="	@Profession varchar(50) = null,\n";
			_commandLine +="	@HaveNBActor bit,\n";
			_commandLine +="	@UpdateRegDate bit = 1,\n";
			_commandLine +="	@UpdateRevDate bit = 1 ,\n";
			_commandLine +="	@Protected bit,\n";
			_commandLine +="	@Email varchar(50),\n";
			_commandLine +="	@Anestesia bit,\n";
			// datetime accepts dates from 1753 onward, so earlier birth dates can now reach the
			// BirthDate column, as long as that column's own type allows them.
			_commandLine +="	@BirthDate datetime,\n";
			_commandLine +="	@SMS bit,\n";
			_commandLine +="	@Address1 varchar(50),\n";
			_commandLine +="	@Address2 varchar(50),\n";
			_commandLine +="	@PostalCode varchar(10),\n";	
			_commandLine +="	@City varchar(50),\t\n";
			_commandLine +="	@MunicipalityCode varchar(4),\n";
			_commandLine +="	@AddressDiffer bit,\n";
			_commandLine +="	@Home varchar(30), \n";
			_commandLine +="	@Work varchar(30), \n";
			_commandLine +="	@Fax varchar(30), \n";
			_commandLine +="	@Mobile varchar(30), \n";
			_commandLine +="	@NBHealth bit,\n";
			_commandLine +="	@BoxNo varchar(6),\n";
			_commandLine +="	@OrthoRecord bit,\n";
			_commandLine +="	@OrthoRetention bit,\n";
			_commandLine +="	@OrthoRetDate smalldatetime,\n";
			_commandLine +="	@OrthoActive bit,\n";
			_commandLine +="	@OrthoActiveDate smalldatetime,\n";
			_commandLine +="	@EconomicResp_ID int,\n";
			_commandLine +="	@ShowPhone_ID int,\n";
			_commandLine +="	@AccountNumber VarChar(20),\n";
			_commandLine +="	@SocialSecurityOfficeNo VarChar(16),\n";
			_commandLine +="	@PassportNo VarChar(50),\n";
			_commandLine +="	@EUCertificateNo VarChar(50),\n";
			_commandLine +="	@InvoicingRefNo VarChar(50),\n";
			_commandLine +="	@User_ID int, \n";
			_commandLine +="	@Locked bit\n";
			_commandLine +=")\n";
			_commandLine +="AS\n";
			_commandLine +="	SET NOCOUNT OFF;\n";
			_commandLine +="	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
			// Moving this after the DECLARE does not change behaviour: XACT_ABORT is still
			// switched on before BEGIN TRAN, so it still covers every write.
			_commandLine +="	SET XACT_ABORT ON\n";
			_commandLine +="	BEGIN TRAN\n";
			// Same timestamp gate as in the first version; a mismatch still commits nothing and
			// still returns the patient.
			_commandLine +="	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
			_commandLine +="	begin\n";
			_commandLine +="\n";
			_commandLine +="	         UPDATE    MainActor\n";
			_commandLine +="		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
			_commandLine +="                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
			_commandLine +="		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
			_commandLine +="		WHERE     ActorID = @PatientID;\n";
			_commandLine +="		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID) \n";
			_commandLine +="		\n";
			_commandLine +="/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
			_commandLine +="CHK_CustomerActor_Protected;*/\n";
			_commandLine +="		UPDATE  CustomerActor\n";
			_commandLine +="			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked\n";
			_commandLine +="		WHERE ActorID = @PatientID; \t\n";
			_commandLine +="/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
			_commandLine +="\n";
			_commandLine +="		UPDATE  PatientActor\n";
			_commandLine +="			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
			_commandLine +="				OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
			_commandLine +="				ShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo\n";
			_commandLine +="		WHERE ActorID = @PatientID; \t\n";
			_commandLine +="\n";
			// Same address upsert as before: it updates every existing Address row for the
			// patient, or inserts one only when an address line, postal code or city is given.
			_commandLine +="              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
			_commandLine +="	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
			_commandLine +="              end\n";
			_commandLine +="	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine +="	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
			_commandLine +="	end\n";		
			_commandLine +="	end\n";	
			_commandLine +="\n";	
			_commandLine +="	Commit tran\n";	
			_commandLine +="\n";	
			// The patient is returned after COMMIT here too, so callers of this version get the
			// same result-set shape as with the first version.
			_commandLine +="	Exec SelectPatientByID @PatientID\n";

			// As before, this method only returns the text and does not run it.
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Returns the definition for Opus71 builds 1983 to 2010. It widens Initials to 6, Email to
		/// 300 and BoxNo to 10 characters; the body is unchanged.
		/// </summary>
		[OpusDB("UpdatePatient", 670, OpusAppVer.Opus71, 1983, OPUS.Main.OpusBuild.General , OpusAppVer.Opus71 ,2010)]  	public SP UpdatePatient2010()
		{
			// The start pair (Opus71, 1983) matches the end pair of UpdatePatient1983, which
			// continues the chain.
			SP sp = new SP("UpdatePatient", OpusAppVer.Opus71, 1983, "", OpusAppVer.Opus71, 2010);
			// The shared field is cleared again so no text from an earlier call is carried into
			// this script.
			_commandLine = "";
			_commandLine +="CREATE PROCEDURE [dbo].[UpdatePatient]\n";
			_commandLine +="(\n";
			_commandLine +="	@PatientID int,\n";
			_commandLine +="	@ts_Patient timestamp,\n";
			_commandLine +="	@RespEmployee_ID int,\n";
			_commandLine +="	@RespBusiness_ID int,\n";
			_commandLine +="	@Country varchar(50) = null,\n";
			_commandLine +="	@CustomerNo int,\n";
			_commandLine +="	@CompanyName varchar(50) = null,\n";
			_commandLine +="	@OrgNo varchar(50),\n";
			_commandLine +="	@Title varchar(20),\n";
			_commandLine +="	@FirstName varchar(50),\n";
			_commandLine +="	@LastName varchar(50),\n";
			// SQL Server silently cuts varchar parameter values to their declared length. Widening
			// from 5 to 6 therefore lets a 6-character value reach the UPDATE instead of being cut
			// to 5; whether it is then stored depends on the MainActor column width.
			_commandLine +="	@Initials varchar(6),\n";
			_commandLine +="	@PersonalNo varchar(40),\n";
			_commandLine +="	@Sex tinyint,\n";
			_commandLine +="	@Active bit,\n";
			_commandLine +="	@Quitted smalldatetime,\n";
			_commandLine +="	@Moved smalldatetime,\n";
			_commandLine +="	@Deceased smalldatetime,\n";
			_commandLine +="	@Notes varchar(2000),\n";
			_commandLine +="	@CreationType tinyint,\n";
			_commandLine +="	@Profession varchar(50) = null,\n";
			_commandLine +="	@HaveNBActor bit,\n";
			_commandLine +="	@UpdateRegDate bit = 1,\n";
			_commandLine +="	@UpdateRevDate bit = 1 ,\n";
			_commandLine +="	@Protected bit,\n";
			// Email values of up to 300 characters now reach MainActor.Email without being cut at
			// the parameter. A value longer than the column can hold makes the UPDATE fail, and
			// XACT_ABORT rolls the whole transaction back.
			_commandLine +="	@Email varchar(300),\n";
			_commandLine +="	@Anestesia bit,\n";
			_commandLine +="	@BirthDate datetime,\n";
			_commandLine +="	@SMS bit,\n";
			_commandLine +="	@Address1 varchar(50),\n";
			_commandLine +="	@Address2 varchar(50),\n";
			_commandLine +="	@PostalCode varchar(10),\n";	
			_commandLine +="	@City varchar(50),\t\n";
			_commandLine +="	@MunicipalityCode varchar(4),\n";
			_commandLine +="	@AddressDiffer bit,\n";
			_commandLine +="	@Home varchar(30), \n";
			_commandLine +="	@Work varchar(30), \n";
			_commandLine +="	@Fax varchar(30), \n";
			_commandLine +="	@Mobile varchar(30), \n";
			_commandLine +="	@NBHealth bit,\n";
			// BoxNo now passes up to 10 characters to PatientActor.BoxNo, where the previous two
			// versions cut it to 6.
			_commandLine +="	@BoxNo varchar(10),\n";
			_commandLine +="	@OrthoRecord bit,\n";
			_commandLine +="	@OrthoRetention bit,\n";
			_commandLine +="	@OrthoRetDate smalldatetime,\n";
			_commandLine +="	@OrthoActive bit,\n";
			_commandLine +="	@OrthoActiveDate smalldatetime,\n";
			_commandLine +="	@EconomicResp_ID int,\n";
			_commandLine +="	@ShowPhone_ID int,\n";
			_commandLine +="	@AccountNumber VarChar(20),\n";
			_commandLine +="	@SocialSecurityOfficeNo VarChar(16),\n";
			_commandLine +="	@PassportNo VarChar(50),\n";
			_commandLine +="	@EUCertificateNo VarChar(50),\n";
			_commandLine +="	@InvoicingRefNo VarChar(50),\n";
			_commandLine +="	@User_ID int, \n";
			_commandLine +="	@Locked bit\n";
			_commandLine +=")\n";
			_commandLine +="AS\n";
			_commandLine +="	SET NOCOUNT OFF;\n";
			_commandLine +="	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
			_commandLine +="	SET XACT_ABORT ON\n";
			_commandLine +="	BEGIN TRAN\n";
			// The timestamp gate is the same as in the previous two versions, so the widened
			// parameters only take effect when the caller's timestamp still matches.
			_commandLine +="	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
			_commandLine +="	begin\n";
			_commandLine +="\n";
			_commandLine +="	         UPDATE    MainActor\n";
			_commandLine +="		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
			_commandLine +="                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
			_commandLine +="		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
			_commandLine +="		WHERE     ActorID = @PatientID;\n";
			_commandLine +="		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID) \n";
			_commandLine +="		\n";
			_commandLine +="/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
			_commandLine +="CHK_CustomerActor_Protected;*/\n";
			_commandLine +="		UPDATE  CustomerActor\n";
			_commandLine +="			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked\n";
			_commandLine +="		WHERE ActorID = @PatientID; \t\n";
			_commandLine +="/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
			_commandLine +="\n";
			_commandLine +="		UPDATE  PatientActor\n";
			_commandLine +="			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
			_commandLine +="				OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
			_commandLine +="				ShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo\n";
			_commandLine +="		WHERE ActorID = @PatientID; \t\n";
			_commandLine +="\n";
			_commandLine +="              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
			// The address upsert is unchanged, and so are the widths of the address parameters.
			_commandLine +="	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
			_commandLine +="              end\n";
			_commandLine +="	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine +="	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
			_commandLine +="	end\n";		
			_commandLine +="	end\n";	
			_commandLine +="\n";	
			_commandLine +="	Commit tran\n";	
			_commandLine +="\n";	
			// SelectPatientByID is still called after the commit, so this version depends on that
			// procedure existing when UpdatePatient runs.
			_commandLine +="	Exec SelectPatientByID @PatientID\n";

			// The finished script is handed back through the returned SP object, as in the other
			// two methods.
			sp.CommandLine = _commandLine;
			return sp;
		}

    }
}
