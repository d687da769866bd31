/*
 * Builds the T-SQL text of the dbo.UpdatePatient stored procedure in two variants and returns each
 * as an SP object. The OpusDB attribute and the SP constructor tag each variant with the same name
 * and numbers. Both methods clear the shared _commandLine field, append the script line by line,
 * and then copy it into the SP's CommandLine. Because the field is shared, two calls running at
 * once on the same instance would mix their text. The script checks the caller's row timestamp,
 * updates three actor tables, upserts the address and four phone types in one transaction, and
 * ends by running SelectPatientByID.
 */
using System.Data.SqlClient;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The name and trailing numbers here match the SP constructor arguments below, so a change
        /// to one needs the same change to the other.
        /// </summary>
        [OpusDB("UpdatePatient", 670, OpusAppVer.Opus60, 1257, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1404)]
        public SP UpdatePatient1404()
        {
            // The empty string argument and the numbers are passed through unchanged; what SP does
            // with them is defined in SP itself.
            SP returnValue = new SP("UpdatePatient", OpusAppVer.Opus60, 1257, "", OpusAppVer.Opus60, 1404);

            // Resetting first matters because _commandLine is a field, so without this the text
            // from any earlier builder call would come before CREATE PROCEDURE.
            _commandLine = "";
            // The statement is CREATE rather than ALTER, so on SQL Server this text runs only
            // where no dbo.UpdatePatient already exists.
            _commandLine += "     CREATE PROCEDURE dbo.UpdatePatient\n";
            _commandLine += "("+"\n";
            _commandLine += "	@PatientID int,"+"\n"; 
            // @ts_Patient carries the timestamp the caller last read, and the body compares it
            // with MainActor.TS_MainActor before it writes anything.
            _commandLine += "	@ts_Patient timestamp,"+"\n"; 
            _commandLine += "	@RespEmployee_ID int,"+"\n";
            _commandLine += "	@RespBusiness_ID int,"+"\n";
            // Parameters with "= null" or "= 1" defaults may be left out by the caller, but every
            // other parameter must be supplied.
            _commandLine += "	@Country varchar(50) = null,"+"\n";
            _commandLine += "	@CustomerNo int,"+"\n";
            _commandLine += "	@CompanyName varchar(50) = null,"+"\n";
            _commandLine += "	@OrgNo varchar(50),"+"\n";
            _commandLine += "	@Title varchar(20),"+"\n";
            _commandLine += "	@FirstName varchar(50),"+"\n";
            _commandLine += "	@LastName varchar(50),"+"\n";
            _commandLine += "	@Initials varchar(5),"+"\n";
            _commandLine += "	@PersonalNo varchar(40),"+"\n";
            _commandLine += "	@Sex tinyint,"+"\n";
            _commandLine += "	@Active bit,"+"\n";
            _commandLine += "	@Quitted smalldatetime,"+"\n";
            _commandLine += "	@Moved smalldatetime,"+"\n";
            _commandLine += "	@Deceased smalldatetime,"+"\n";
            _commandLine += "	@Notes varchar(2000),"+"\n";
            _commandLine += "	@CreationType tinyint,"+"\n";
            _commandLine += "	@Profession varchar(50) = null,"+"\n";
            _commandLine += "	@HaveNBActor bit,"+"\n";
            _commandLine += "	@UpdateRegDate bit = 1,"+"\n";
            _commandLine += "	@UpdateRevDate bit = 1 ,"+"\n";
            _commandLine += "	@Protected bit,"+"\n";
            _commandLine += "	@Email varchar(50),"+"\n";
            _commandLine += "	@Anestesia bit,"+"\n";
            _commandLine += "	@BirthDate smalldatetime,"+"\n";
            _commandLine += "	@SMS bit,"+"\n";
            _commandLine += "	@Address1 varchar(50),"+"\n";
            _commandLine += "	@Address2 varchar(50),"+"\n";
            _commandLine += "	@PostalCode varchar(10),"+"\n";
            _commandLine += "	@City varchar(50),	"+"\n";
            _commandLine += "	@MunicipalityCode varchar(4),"+"\n";
            _commandLine += "	@AddressDiffer bit,"+"\n";
            // Each phone parameter maps to one PhoneType_ID in the body: Work is 1, Home is 2, Fax
            // is 3 and Mobile is 4.
            _commandLine += "	@Home varchar(30), "+"\n";
            _commandLine += "	@Work varchar(30), "+"\n";
            _commandLine += "	@Fax varchar(30), "+"\n";
            _commandLine += "	@Mobile varchar(30), "+"\n";
            _commandLine += "	@NBHealth bit,"+"\n";
            _commandLine += "	@BoxNo varchar(5),"+"\n";
            _commandLine += "	@OrthoRecord bit,"+"\n";
            _commandLine += "	@OrthoRetention bit,"+"\n";
            _commandLine += "	@OrthoRetDate smalldatetime,"+"\n";
            _commandLine += "	@OrthoActive bit,"+"\n";
            _commandLine += "	@OrthoActiveDate smalldatetime,"+"\n";
            _commandLine += "	@EconomicResp_ID int,"+"\n";
            _commandLine += "	@ShowPhone_ID int,"+"\n";
            _commandLine += "	@AccountNumber VarChar(20),"+"\n";
            // This is the last parameter, so it has no trailing comma, and any parameter added
            // after it must add one here.
            _commandLine += "	@SocialSecurityOfficeNo VarChar(16)"+"\n";
            _commandLine += ")"+"\n";
            _commandLine += "AS"+"\n";
            // With NOCOUNT OFF, each UPDATE, INSERT and DELETE sends its row count to the client
            // ahead of the final result set.
            _commandLine += "	SET NOCOUNT OFF;"+"\n";
            // XACT_ABORT ON makes any runtime error roll back the whole transaction, so the
            // MainActor, CustomerActor, PatientActor, Address and Phone changes either all apply
            // or none do.
            _commandLine += "	SET XACT_ABORT ON;"+"\n";
            _commandLine += "	BEGIN TRAN"+"\n";
            // This is an optimistic concurrency check. If the ID is unknown or the timestamp no
            // longer matches, every write is skipped without raising an error, yet the transaction
            // still commits and the patient is still selected.
            _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)"+"\n";
            _commandLine += "	begin"+"\n";
            _commandLine += "	         UPDATE    MainActor"+"\n";
            // RevDate is always set to the server's current time here, on every update that gets
            // past the timestamp check.
            _commandLine += "		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), "+"\n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, "+"\n";
            _commandLine += "		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber"+"\n";
            _commandLine += "		WHERE     ActorID = @PatientID;"+"\n";
            _commandLine += "		"+"\n";
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  "+"\n";
            _commandLine += "CHK_CustomerActor_Protected;*/"+"\n";
            // The CustomerActor and PatientActor updates match on ActorID only. If either row is
            // missing, the update touches nothing and does not fail.
            _commandLine += "		UPDATE  CustomerActor"+"\n";
            _commandLine += "			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected, SocialSecurityOfficeNo = @SocialSecurityOfficeNo"+"\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	"+"\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/"+"\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE  PatientActor"+"\n";
            _commandLine += "			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS,"+"\n";
            _commandLine += "			BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, OrthoRetention = @OrthoRetention, OrthoRetDate = @OrthoRetDate, OrthoActive = @OrthoActive, OrthoActiveDate = @OrthoActiveDate, EconomicResp_ID = @EconomicResp_ID, ShowPhone_ID = @ShowPhone_ID"+"\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	"+"\n";
            _commandLine += "\n";
            // An existing address is overwritten even with nulls. With no address row, one is
            // inserted with Priority 1 and an empty Name only if Address1, PostalCode or City is
            // non-null. For example, City='Oslo' alone inserts a row whose other columns are null.
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            _commandLine += "	else if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Each phone type follows the same four cases. A row exists and the value is non-null:
            // update it. A row exists and the value is null: delete it. No row and non-null:
            // insert with Priority 1. No row and null: do nothing. For example, a null @Home
            // removes an existing type 2 number.
            _commandLine += "             if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @PatientID) begin\n";
            _commandLine += "             if (NOT @Home IS NULL) begin\n";
            _commandLine += "		UPDATE Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @PatientID\n";
            _commandLine += "	end\n";
            _commandLine += "	else\n";
            _commandLine += "	begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 2\n";
            _commandLine += "		end\n";
            _commandLine += "	end\n";
            _commandLine += "             else begin\n";
            _commandLine += "	if (NOT @Home IS NULL)  begin\n";
            _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Home, 2, 1)\n";
            _commandLine += "	end\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Mobile numbers use PhoneType_ID 4 and follow the same update, delete or insert rules
            // as Home.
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
            // Work numbers use PhoneType_ID 1 and follow the same update, delete or insert rules.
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
            // Fax numbers use PhoneType_ID 3 and follow the same update, delete or insert rules.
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
            // This end closes the begin opened after the timestamp check, so every write above
            // depends on that check passing.
            _commandLine += "		end\n";
            _commandLine += "	\n";
            _commandLine += "	Commit tran\n";
            _commandLine += "\n";
            // SelectPatientByID runs after the commit whether or not the update happened. The
            // caller therefore always gets the patient's current stored data, including a new
            // timestamp after a successful write.
            _commandLine += "	Exec SelectPatientByID @PatientID\n";

            // The finished script is copied into the SP object, and the field keeps its text until
            // the next builder call clears it.
            returnValue.CommandLine = _commandLine;
            return returnValue;
        }
        /// <summary>
        /// This variant carries 0 where the other carries 1257, and the constructor below repeats
        /// those same values.
        /// </summary>
        [OpusDB("UpdatePatient", 670, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1090)]
        public SP UpdatePatient1090()
        {
            SP returnValue = new SP("UpdatePatient", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1090);

            // The field is cleared for the same reason as in UpdatePatient1404, because both
            // methods share _commandLine.
            _commandLine = "";
            // This is also a CREATE statement, so it fails if a dbo.UpdatePatient procedure is
            // already in the database.
            _commandLine += "       CREATE PROCEDURE dbo.UpdatePatient\n";
            _commandLine += "(\n";
            _commandLine += "	@PatientID int,"+"\n"; 
            // @ts_Patient is checked against TS_MainActor before any write, in the same way as in
            // UpdatePatient1404.
            _commandLine += "	@ts_Patient timestamp,"+"\n"; 
            _commandLine += "	@RespEmployee_ID int,"+"\n";
            _commandLine += "	@RespBusiness_ID int,"+"\n";
            _commandLine += "	@Country varchar(50) = null,"+"\n";
            _commandLine += "	@CustomerNo int,"+"\n";
            _commandLine += "	@CompanyName varchar(50) = null,"+"\n";
            _commandLine += "	@OrgNo varchar(50),"+"\n";
            _commandLine += "	@Title varchar(20),"+"\n";
            _commandLine += "	@FirstName varchar(50),"+"\n";
            _commandLine += "	@LastName varchar(50),"+"\n";
            _commandLine += "	@Initials varchar(5),"+"\n";
            _commandLine += "	@PersonalNo varchar(40),"+"\n";
            _commandLine += "	@Sex tinyint,"+"\n";
            _commandLine += "	@Active bit,"+"\n";
            _commandLine += "	@Quitted smalldatetime,"+"\n";
            _commandLine += "	@Moved smalldatetime,"+"\n";
            _commandLine += "	@Deceased smalldatetime,"+"\n";
            _commandLine += "	@Notes varchar(2000),"+"\n";
            _commandLine += "	@CreationType tinyint,"+"\n";
            _commandLine += "	@Profession varchar(50) = null,"+"\n";
            _commandLine += "	@HaveNBActor bit,"+"\n";
            _commandLine += "	@UpdateRegDate bit = 1,"+"\n";
            _commandLine += "	@UpdateRevDate bit = 1 ,"+"\n";
            _commandLine += "	@Protected bit,"+"\n";
            _commandLine += "	@Email varchar(50),"+"\n";
            _commandLine += "	@Anestesia bit,"+"\n";
            _commandLine += "	@BirthDate smalldatetime,"+"\n";
            _commandLine += "	@SMS bit,"+"\n";
            _commandLine += "	@Address1 varchar(50),"+"\n";
            _commandLine += "	@Address2 varchar(50),"+"\n";
            _commandLine += "	@PostalCode varchar(10),"+"\n";
            _commandLine += "	@City varchar(50),	"+"\n";
            _commandLine += "	@MunicipalityCode varchar(4),"+"\n";
            _commandLine += "	@AddressDiffer bit,"+"\n";
            _commandLine += "	@Home varchar(30), "+"\n";
            _commandLine += "	@Work varchar(30), "+"\n";
            _commandLine += "	@Fax varchar(30), "+"\n";
            _commandLine += "	@Mobile varchar(30), "+"\n";
            _commandLine += "	@NBHealth bit,"+"\n";
            _commandLine += "	@BoxNo varchar(5),"+"\n";
            _commandLine += "	@OrthoRecord bit,"+"\n";
            _commandLine += "	@OrthoRetention bit,"+"\n";
            // This parameter list has no @OrthoRetDate, @OrthoActive, @OrthoActiveDate or
            // @SocialSecurityOfficeNo, so a caller passing them to this procedure gets an error.
            _commandLine += "	@EconomicResp_ID int,"+"\n";
            _commandLine += "	@ShowPhone_ID int,"+"\n";
            // @AccountNumber is the last parameter here, so it has no trailing comma.
            _commandLine += "	@AccountNumber VarChar(20)"+"\n";
            _commandLine += ")"+"\n";
            _commandLine += "AS"+"\n";
            _commandLine += "	SET NOCOUNT OFF;"+"\n";
            // XACT_ABORT ON keeps the multi-table update all-or-nothing if any statement raises a
            // runtime error.
            _commandLine += "	SET XACT_ABORT ON"+"\n";
            _commandLine += "	BEGIN TRAN"+"\n";
            // A missing patient ID or a changed timestamp skips every write without an error, but
            // the commit and the final select still run.
            _commandLine += "	if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @PatientID AND TS_MainActor = @ts_Patient)"+"\n";
            _commandLine += "	begin"+"\n";
            _commandLine += "	         UPDATE    MainActor"+"\n";
            _commandLine += "		SET Active = @Active, Notes = @Notes,  CreationType = @CreationType,  Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), "+"\n";
            _commandLine += "                                  Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, CompanyName = @CompanyName, "+"\n";
            _commandLine += "		       OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate,   AccountNumber = @AccountNumber"+"\n";
            _commandLine += "		WHERE     ActorID = @PatientID;"+"\n";
            _commandLine += "		"+"\n";
            _commandLine += "/*ALTER TABLE CustomerActor NOCHECK CONSTRAINT  "+"\n";
            _commandLine += "CHK_CustomerActor_Protected;*/"+"\n";
            _commandLine += "		UPDATE  CustomerActor"+"\n";
            // Unlike the 1404 script, CustomerActor.SocialSecurityOfficeNo is not written here, so
            // its stored value stays as it is.
            _commandLine += "			SET RespEmployee_ID = @RespEmployee_ID, RespBusiness_ID = @RespBusiness_ID, CustomerNo = @CustomerNo, Protected = @Protected"+"\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	"+"\n";
            _commandLine += "/*ALTER TABLE CustomerActor CHECK CONSTRAINT CHK_CustomerActor_Protected*/"+"\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE  PatientActor"+"\n";
            _commandLine += "			SET RegQuitted = @Quitted, RegMoved = @Moved, NBHealth = @NBHealth, RegDeceased = @Deceased, AnaesthesiaWanted = @Anestesia, SMS = @SMS,"+"\n";
            // OrthoRetDate, OrthoActive and OrthoActiveDate are not set here, so those
            // PatientActor columns keep their existing values.
            _commandLine += "			BoxNo = @BoxNo, OrthoRecord = @OrthoRecord, OrthoRetention = @OrthoRetention, EconomicResp_ID = @EconomicResp_ID, ShowPhone_ID = @ShowPhone_ID"+"\n";
            _commandLine += "		WHERE ActorID = @PatientID; 	"+"\n";
            _commandLine += "\n";
            // The address logic matches the 1404 script. An existing row is overwritten, even with
            // nulls, and a new row is inserted only when Address1, PostalCode or City is non-null.
            _commandLine += "              if exists (select Actor_ID from Address where Actor_ID =  @PatientID) begin\n";
            _commandLine += "	             UPDATE Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City,  MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @PatientID\n";
            _commandLine += "              end\n";
            _commandLine += "	else if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	             INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City ,MunicipalityCode, AddressDiffer, Actor_ID) values (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // For the Home phone (type 2): update it when a row exists and the value is non-null,
            // delete it when the value is null, and insert it when there is no row and the value
            // is non-null.
            _commandLine += "             if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @PatientID) begin\n";
            _commandLine += "             if (NOT @Home IS NULL) begin\n";
            _commandLine += "		UPDATE Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @PatientID\n";
            _commandLine += "	end\n";
            _commandLine += "	else\n";
            _commandLine += "	begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @PatientID AND PhoneType_ID = 2\n";
            _commandLine += "		end\n";
            _commandLine += "	end\n";
            _commandLine += "             else begin\n";
            _commandLine += "	if (NOT @Home IS NULL)  begin\n";
            _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@PatientID, @Home, 2, 1)\n";
            _commandLine += "	end\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Mobile numbers (type 4) follow the same update, delete or insert rules as Home.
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
            // Work numbers (type 1) follow the same update, delete or insert rules.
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
            // Fax numbers (type 3) follow the same update, delete or insert rules.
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
            // This end closes the block guarded by the timestamp check.
            _commandLine += "		end\n";
            _commandLine += "	\n";
            _commandLine += "	Commit tran\n";
            _commandLine += "\n";
            // The patient is selected after the commit on every call, so callers always receive
            // the current row.
            _commandLine += "	Exec SelectPatientByID @PatientID\n";

            // The completed script is handed to the SP object, which the method then returns.
            returnValue.CommandLine = _commandLine;
            return returnValue;
        }
    }
}
