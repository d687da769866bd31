/*
 * Builds the T-SQL CREATE PROCEDURE script for the UpdatePatient stored procedure in three
 * revisions, each returned as an SP object whose CommandLine holds the whole script. Each method
 * clears the shared _commandLine field, appends the script line by line, copies the text into the
 * SP and returns it, so afterwards the field holds the last script built. Each method's attribute
 * and SP constructor carry a from pair and a to pair of version and build. Each revision starts
 * where the previous one ends: Opus60 1500 to Opus62 1640, then 1640 to 1668, then 1668 to 1685.
 * The generated procedure changes a patient's rows in several tables only when the caller's
 * timestamp still matches, all inside one transaction, and then returns the patient through
 * SelectPatientByID.
 */
namespace OPUS.DataAccess
{
    #region *** USING ***
    
    using OPUS.Main;

    #endregion USING

    #region *** CLASS ***

    partial class OpusSP
    {
        #region *** Update Patient ***

        #region Update Patient 1640

        /// <summary>
        /// The attribute repeats the procedure name and the from and to pairs that the SP
        /// constructor below receives, here Opus60 build 1500 to Opus62 build 1640, so keep the two
        /// in step when editing.
        /// </summary>
        [OpusDBAttribute("UpdatePatient", 670, OpusAppVer.Opus60, 1500, OPUS.Main.OpusBuild.General,
        OpusAppVer.Opus62, 1640)]
        public SP UpdatePatient1640()
        {
            SP sp = new SP("UpdatePatient", OpusAppVer.Opus60, 1500, "", OpusAppVer.Opus62, 1640);
            // _commandLine is a field shared by the methods of this partial class, so it is
            // cleared first; without the reset the text of an earlier call would sit in front of
            // this script and break the CREATE statement.
            _commandLine = "";
            // The script uses CREATE, not ALTER, so running it succeeds only when no
            // dbo.UpdatePatient procedure exists at that moment.
            _commandLine += "CREATE PROCEDURE [dbo].[UpdatePatient]\n";
	        _commandLine += "(\n";
            _commandLine += "	@PatientID int,\n";
            _commandLine += "	@ts_Patient timestamp,\n";
            _commandLine += "	@RespEmployee_ID int,\n";
            _commandLine += "	@RespBusiness_ID int,\n";
            // Parameters with "= null" or "= 1" defaults may be left out by the caller; every
            // other parameter has no default and must be supplied on each call.
            _commandLine += "	@Country varchar(50) = null,\n";
            _commandLine += "	@CustomerNo int,\n";
            _commandLine += "	@CompanyName varchar(50) = null,\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@Title varchar(20),\n";
            _commandLine += "	@FirstName varchar(50),\n";
            _commandLine += "	@LastName varchar(50),\n";
            _commandLine += "	@Initials varchar(5),\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Active bit,\n";
            _commandLine += "	@Quitted smalldatetime,\n";
            _commandLine += "	@Moved smalldatetime,\n";
            _commandLine += "	@Deceased smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";
            _commandLine += "	@CreationType tinyint,\n";
            _commandLine += "	@Profession varchar(50) = null,\n";
            _commandLine += "	@HaveNBActor bit,\n";
            _commandLine += "	@UpdateRegDate bit = 1,\n";
            _commandLine += "	@UpdateRevDate bit = 1 ,\n";
            _commandLine += "	@Protected bit,\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@Anestesia bit,\n";
            _commandLine += "	@BirthDate smalldatetime,\n";
            _commandLine += "	@SMS bit,\n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),	\n";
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
            // NOCOUNT OFF makes SQL Server send a row-count message for each statement, so the
            // client sees the counts of the UPDATE, INSERT and DELETE statements before the result
            // of SelectPatientByID.
            _commandLine += "	SET NOCOUNT OFF;\n";
            // With XACT_ABORT ON, a runtime error in any statement rolls back the whole
            // transaction, so MainActor, CustomerActor, PatientActor, Address and Phone are never
            // left partly updated.
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            // Optimistic concurrency check: the block runs only if the MainActor row still carries
            // the timestamp the caller read. If another update changed the row since then, or no
            // row has this ActorID, no table is written.
            _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
            _commandLine += "	begin\n";
            _commandLine += "	         UPDATE    MainActor\n";
            // RevDate is set from the server clock on every accepted update, whatever the caller
            // passes.
            _commandLine += "		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
            _commandLine += "		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber\n";
            _commandLine += "		WHERE     ActorID = @PatientID;\n";
            _commandLine += "		\n";
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
            _commandLine += "CHK_CustomerActor_Protected;*/\n";
            // CustomerActor and PatientActor are only updated, never inserted; if the patient has
            // no row in one of them, that UPDATE affects zero rows and the procedure carries on.
            _commandLine += "		UPDATE  CustomerActor\n";
            _commandLine += "			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE  PatientActor\n";
            _commandLine += "			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
            _commandLine += "				OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
            _commandLine += "				ShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	\n";
            _commandLine += "\n";
            // If the patient has any Address row, every Address row with this Actor_ID is
            // overwritten with the parameters, including null ones. Otherwise a new row is
            // inserted, but only under the condition below.
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            // The insert needs at least one of Address1, Address2, PostalCode or City to be
            // non-null. With all four null and only MunicipalityCode set, no Address row is
            // created and that value is dropped. The new row gets Priority 1 and an empty Name.
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "	end\n"; 
	        _commandLine += "\n";
            // Each phone parameter is kept in sync with one Phone row of a fixed PhoneType_ID;
            // type 2 holds @Home. Row exists and value non-null: update it. Row exists and value
            // null: delete it. No row and value non-null: insert it with Priority 1. No row and
            // value null: do nothing.
            _commandLine += "             if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @PatientID) begin\n";
            _commandLine += "             if (NOT @Home IS NULL) begin\n";
            _commandLine += "		UPDATE Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @PatientID\n";
            _commandLine += "	end\n";
            _commandLine += "	else\n";
            _commandLine += "	begin\n";
            // Passing null for @Home removes the stored home number instead of leaving it as it
            // is.
            _commandLine += "		DELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 2\n";
            _commandLine += "		end\n";
            _commandLine += "	end\n";
            _commandLine += "             else begin\n";
            _commandLine += "	if (NOT @Home IS NULL)  begin\n";
            _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Home, 2, 1)\n";
            _commandLine += "	end\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Same update, delete or insert rule for @Mobile, kept in PhoneType_ID 4.
            _commandLine += "             if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @PatientID) begin\n";
            _commandLine += "	if (NOT @Mobile IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @PatientID\n";
            _commandLine += "		end\n";
            _commandLine += "	else\n";
            _commandLine += "		begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 4\n";
            _commandLine += "		end\n";
            _commandLine += "	end\n";
            _commandLine += "else begin\n";
            _commandLine += "	if (NOT @Mobile IS NULL)\n";
            _commandLine += "	begin\n";
            _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Mobile, 4, 1)\n";
            _commandLine += "	end\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Same rule for @Work, kept in PhoneType_ID 1.
            _commandLine += "if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @PatientID) begin\n";
            _commandLine += "	if (NOT @Work IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @PatientID\n";
            _commandLine += "		end\n";
            _commandLine += "	else\n";
            _commandLine += "		begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 1\n";
            _commandLine += "		end\n";
            _commandLine += "	end\n";
            _commandLine += "else begin\n";
            _commandLine += "	if (NOT @Work IS NULL)\n";
            _commandLine += "	begin\n";
            _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Work, 1, 1)\n";
            _commandLine += "	end\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Same rule for @Fax, kept in PhoneType_ID 3.
            _commandLine += "if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @PatientID) begin\n";
            _commandLine += "	if (NOT @Fax IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @PatientID\n";
            _commandLine += "		end\n";
            _commandLine += "	else\n";
            _commandLine += "		begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 3\n";
            _commandLine += "		end\n";
            _commandLine += "	end\n";
            _commandLine += "else begin\n";
            _commandLine += "	if (NOT @Fax IS NULL)\n";
            _commandLine += "	begin\n";
            _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Fax, 3, 1)\n";
            _commandLine += "	end\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // This end closes the timestamp check, so all the updates and the address and phone
            // handling above run only when the timestamp matched.
            _commandLine += "		end\n";
            _commandLine += "	\n";
            // The commit runs whether or not the timestamp matched; on a mismatch it commits an
            // empty transaction.
            _commandLine += "	Commit tran\n";
            _commandLine += "\n";
            // SelectPatientByID runs after the commit in both cases. On a stale @ts_Patient the
            // procedure raises no error, and the caller only gets back the unchanged stored data.
            _commandLine += "	Exec SelectPatientByID @PatientID\n";
            
            // The finished script is copied into the SP, which is what the caller receives;
            // _commandLine keeps the same text until the next method clears it.
            sp.CommandLine = _commandLine;
            return sp;
        }

        #endregion Update Patient 1640

        #region Update Patient 1668

        /// <summary>
        /// This revision runs from Opus62 build 1640 to build 1668, and its starting pair equals
        /// the ending pair of UpdatePatient1640.
        /// </summary>
        [OpusDBAttribute("UpdatePatient", 670, OpusAppVer.Opus62, 1640, OPUS.Main.OpusBuild.General,
        OpusAppVer.Opus62, 1668)]
        public SP UpdatePatient1668()
        {
            SP sp = new SP("UpdatePatient", OpusAppVer.Opus62, 1640, "", OpusAppVer.Opus62, 1668);
            // Cleared for the same reason as in UpdatePatient1640, because the field is shared.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdatePatient]\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int,\n";
            _commandLine += "	@ts_Patient timestamp,\n";
            _commandLine += "	@RespEmployee_ID int,\n";
            _commandLine += "	@RespBusiness_ID int,\n";
            _commandLine += "	@Country varchar(50) = null,\n";
            _commandLine += "	@CustomerNo int,\n";
            _commandLine += "	@CompanyName varchar(50) = null,\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@Title varchar(20),\n";
            _commandLine += "	@FirstName varchar(50),\n";
            _commandLine += "	@LastName varchar(50),\n";
            _commandLine += "	@Initials varchar(5),\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Active bit,\n";
            _commandLine += "	@Quitted smalldatetime,\n";
            _commandLine += "	@Moved smalldatetime,\n";
            _commandLine += "	@Deceased smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";

            _commandLine += "	@CreationType tinyint,\n";
            _commandLine += "	@Profession varchar(50) = null,\n";
            _commandLine += "	@HaveNBActor bit,\n";
            _commandLine += "	@UpdateRegDate bit = 1,\n";
            _commandLine += "	@UpdateRevDate bit = 1 ,\n";
            _commandLine += "	@Protected bit,\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@Anestesia bit,\n";
            _commandLine += "	@BirthDate smalldatetime,\n";
            _commandLine += "	@SMS bit,\n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),	\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@NBHealth bit,\n";
            // BoxNo takes up to 6 characters here, against 5 in UpdatePatient1640. A T-SQL varchar
            // parameter shortens longer input to its declared size.
            _commandLine += "	@BoxNo varchar(6),\n";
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
            _commandLine += "	@EUCertificateNo VarChar(50),\n";
            // @InvoicingRefNo is the new last parameter and has no default, so every caller of
            // this revision must pass it; it is written to CustomerActor below.
            _commandLine += "	@InvoicingRefNo VarChar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF;\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            // Same timestamp gate as before: the updates below happen only if the caller's
            // @ts_Patient still matches the MainActor row.
            _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
            _commandLine += "	begin\n";
            _commandLine += "	         UPDATE    MainActor\n";
            _commandLine += "		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
            // In this revision Home, Work, Fax and Mobile are written straight into MainActor
            // columns, and the script has no statements on the Phone table. A null parameter
            // clears the column, and existing Phone rows are left untouched.
            _commandLine += "		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "		WHERE     ActorID = @PatientID;\n";
            _commandLine += "		\n";
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
            _commandLine += "CHK_CustomerActor_Protected;*/\n";
            _commandLine += "		UPDATE  CustomerActor\n";
            // InvoicingRefNo is stored on CustomerActor next to the other customer fields, under
            // the same ActorID match; a missing CustomerActor row means zero rows updated.
            _commandLine += "			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE  PatientActor\n";
            _commandLine += "			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
            _commandLine += "				OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
            _commandLine += "				ShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	\n";
            _commandLine += "\n";
            // Address handling is the same as in UpdatePatient1640: update every row of the
            // patient if any exist, or insert one only when one of Address1, Address2, PostalCode
            // or City is non-null.
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "	end\n"; 
	        // This end closes the timestamp block opened after BEGIN TRAN; removing it or moving
	        // it would unbalance the begin and end pairs and the CREATE would fail.
	        _commandLine += "	end\n"; 
	        _commandLine += "\n";
            // The commit and the SelectPatientByID call below run whether or not the timestamp
            // matched, as in UpdatePatient1640.
            _commandLine += "	Commit tran\n";
            _commandLine += "\n";
            _commandLine += "	Exec SelectPatientByID @PatientID\n";
             
            // The script is handed to the SP and returned; the caller decides when it is run.
            sp.CommandLine = _commandLine;
            return sp;
        }

        #endregion Update Patient 1668

        #region Update Patient 1685

        /// <summary>
        /// This revision runs from Opus62 build 1668 to build 1685, continuing the chain after
        /// UpdatePatient1668.
        /// </summary>
        [OpusDBAttribute("UpdatePatient", 670, OpusAppVer.Opus62, 1668, OPUS.Main.OpusBuild.General,
        OpusAppVer.Opus62, 1685)]
        public SP UpdatePatient1685()
        {
            SP sp = new SP("UpdatePatient", OpusAppVer.Opus62, 1668, "", OpusAppVer.Opus62, 1685);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdatePatient]\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int,\n";
            _commandLine += "	@ts_Patient timestamp,\n";
            _commandLine += "	@RespEmployee_ID int,\n";
            _commandLine += "	@RespBusiness_ID int,\n";
            _commandLine += "	@Country varchar(50) = null,\n";
            _commandLine += "	@CustomerNo int,\n";
            _commandLine += "	@CompanyName varchar(50) = null,\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@Title varchar(20),\n";
            _commandLine += "	@FirstName varchar(50),\n";
            _commandLine += "	@LastName varchar(50),\n";
            _commandLine += "	@Initials varchar(5),\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Active bit,\n";
            _commandLine += "	@Quitted smalldatetime,\n";
            _commandLine += "	@Moved smalldatetime,\n";
            _commandLine += "	@Deceased smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";

            _commandLine += "	@CreationType tinyint,\n";
            _commandLine += "	@Profession varchar(50) = null,\n";
            _commandLine += "	@HaveNBActor bit,\n";
            _commandLine += "	@UpdateRegDate bit = 1,\n";
            _commandLine += "	@UpdateRevDate bit = 1 ,\n";
            _commandLine += "	@Protected bit,\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@Anestesia bit,\n";
            _commandLine += "	@BirthDate smalldatetime,\n";
            _commandLine += "	@SMS bit,\n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),	\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@NBHealth bit,\n";
            _commandLine += "	@BoxNo varchar(6),\n";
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
            _commandLine += "	@EUCertificateNo VarChar(50),\n";
            _commandLine += "	@InvoicingRefNo VarChar(50),\n";
            // @User_ID is required and is used only for the CustomerHistory row written at the end
            // of the accepted update.
            _commandLine += "	@User_ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF;\n";
            // The local variable is varchar(40), the same size as @PersonalNo. It is declared
            // before the transaction so that it can be set inside the timestamp block and read
            // later by the history insert.
            _commandLine += "	DECLARE @DisplayedPersonalNumber as varchar(40)\n";
            _commandLine += "	SET XACT_ABORT ON\n";
            _commandLine += "	BEGIN TRAN\n";
            // Same timestamp gate. The CustomerHistory insert also sits inside this block, so a
            // stale timestamp writes no history row.
            _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)\n";
            _commandLine += "	begin\n";
            _commandLine += "	         UPDATE    MainActor\n";
            _commandLine += "		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), \n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, \n";
            _commandLine += "		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "		WHERE     ActorID = @PatientID;\n";
            // DisplayedPersonalNo is read after the MainActor update, so the variable holds the
            // value stored on the row as it stands after that update, not the raw @PersonalNo
            // parameter.
            _commandLine += "		SET @DisplayedPersonalNumber = (SELECT DisplayedPersonalNo FROM MainActor WHERE ActorID = @PatientID) \n";
            _commandLine += "		\n";
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  \n";
            _commandLine += "CHK_CustomerActor_Protected;*/\n";
            _commandLine += "		UPDATE  CustomerActor\n";
            _commandLine += "			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE  PatientActor\n";
            _commandLine += "			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS, BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, \n";
            _commandLine += "				OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, \n";
            _commandLine += "				ShowPhone_ID = @ShowPhone_ID, PassportNo = @PassportNo, EUCertificateNo = @EUCertificateNo\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	\n";
            _commandLine += "\n";
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "	end\n"; 
	        // Each accepted update adds one CustomerHistory row. All fields come from the
	        // parameters except the personal number, which comes from @DisplayedPersonalNumber,
	        // and RegDate is set from the server clock. The address fields are the parameters even
	        // when no Address row was written; with Address1, Address2, PostalCode and City all
	        // null, the history row stores four nulls.
	        _commandLine += "	INSERT INTO CustomerHistory(Customer_ID,PersonalNo,FirstName,LastName,Address1,Address2,PostalCode, City, RegDate, User_ID, HaveNBActor, AnaesthesiaWanted, RegDeceased, RegQuitted, RegMoved, SMS) \n";
            _commandLine += "	values (@PatientID, @DisplayedPersonalNumber, @FirstName,@LastName, @Address1, @Address2, @PostalCode, @City, getdate(), @User_ID, @HaveNBActor, @Anestesia, @Deceased, @Quitted, @Moved, @SMS)\n"; 
	        // This end closes the timestamp block, so the history insert belongs to the same
	        // transaction and is rolled back along with the updates if XACT_ABORT aborts it.
	        _commandLine += "	end\n"; 
	        _commandLine += "\n";
            // Commits the updates and the history row together. On a timestamp mismatch nothing
            // was written, and the commit still runs.
            _commandLine += "	Commit tran\n";
            _commandLine += "\n";
            // The patient is returned through SelectPatientByID whether or not the update was
            // applied; the caller has to compare the data to notice a rejected update.
            _commandLine += "	Exec SelectPatientByID @PatientID\n";

            // The script is handed back in the SP; this method does not run it against any
            // database.
            sp.CommandLine = _commandLine;
            return sp;
        }

        #endregion Update Patient 1685

        #endregion *** Update Patient ***

    }

    #endregion CLASS
}
