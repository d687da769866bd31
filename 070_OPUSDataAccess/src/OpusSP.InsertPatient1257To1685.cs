/*
 * Builds the T-SQL text that creates the dbo.InsertPatient stored procedure, once for each of
 * three version ranges, and wraps it in an SP object. Each method carries an OpusDB attribute and
 * builds its SP with the same procedure name and the same from and to version/build pairs. It then
 * resets the shared _commandLine field, appends the script one line at a time, copies the finished
 * text into result.CommandLine and returns it. The procedure it creates adds one patient across
 * MainActor, CustomerActor, PatientActor, Address and, in two variants, Phone, all inside one
 * transaction.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
  internal partial class OpusSP
  {
    /// <summary>
    /// The attribute's version pairs (Opus60 1137 to Opus60 1257) match the arguments passed to the
    /// SP constructor below. The two places hold the same range, so a change to one must be made in
    /// the other.
    /// </summary>
    [OpusDB("InsertPatient", 485, OpusAppVer.Opus60, 1137, OpusBuild.Default, OpusAppVer.Opus60, 1257)]
      public SP InsertPatient1257()
    {
      // The empty fourth argument is passed as it stands; the script text is set later through
      // CommandLine rather than through the constructor.
      SP result = new SP("InsertPatient", OpusAppVer.Opus60, 1137, "", OpusAppVer.Opus60, 1257);
      // _commandLine is a class field shared by every builder in OpusSP, not a local, so it is
      // cleared here. Otherwise the text left by an earlier call would be prefixed to this script.
      _commandLine = "";
      _commandLine = _commandLine + "    CREATE PROCEDURE dbo.InsertPatient\n";
      _commandLine = _commandLine + "(\n";
      // @PatientID is declared output: the procedure fills it with the new actor's identity, and
      // the caller reads the id back through this parameter.
      _commandLine = _commandLine + "\t@PatientID int output,\n";
      // @SetCustomerNo defaults to 1, so a caller that omits it always gets a newly generated
      // customer number; passing 0 keeps the @CustomerNo the caller supplied, which may be null.
      _commandLine = _commandLine + "\t@SetCustomerNo bit = 1,\n";
      // Only @SetCustomerNo, @RegDate, @RevDate and @CustomerNo have defaults; every other
      // parameter must appear in the call, though it may be passed as NULL, or SQL Server rejects
      // the EXEC.
      _commandLine = _commandLine + "\t@RespEmployee_ID int,\n";
      _commandLine = _commandLine + "\t@RespBusiness_ID int,\n";
      _commandLine = _commandLine + "\t@Country varchar(50),\n";
      _commandLine = _commandLine + "\t@RegDate smalldatetime = null,\n";
      _commandLine = _commandLine + "\t@RevDate smalldatetime = null,\t\n";
      _commandLine = _commandLine + "\t@CustomerNo int = null, \n";
      _commandLine = _commandLine + "\t@CompanyName varchar(50),\n";
      _commandLine = _commandLine + "\t@OrgNo varchar(50),\n";
      _commandLine = _commandLine + "\t@Title varchar(20),\n";
      _commandLine = _commandLine + "\t@FirstName varchar(50),\n";
      _commandLine = _commandLine + "\t@LastName varchar(50),\n";
      _commandLine = _commandLine + "\t@Initials varchar(5),\n";
      _commandLine = _commandLine + "\t@BirthDate smalldatetime,\n";
      _commandLine = _commandLine + "\t@PersonalNo varchar(40),\n";
      _commandLine = _commandLine + "\t@Sex tinyint,\n";
      _commandLine = _commandLine + "\t@Active bit,\n";
      _commandLine = _commandLine + "\t@Quitted smalldatetime,\n";
      _commandLine = _commandLine + "\t@Moved smalldatetime,\n";
      _commandLine = _commandLine + "\t@Deceased smalldatetime,\n";
      _commandLine = _commandLine + "\t@Notes varchar(2000),\n";
      _commandLine = _commandLine + "\t@CreationType tinyint,\n";
      _commandLine = _commandLine + "\t@Profession varchar(50),\n";
      _commandLine = _commandLine + "\t@HaveNBActor bit,\n";
      _commandLine = _commandLine + "\t@Protected bit,\n";
      _commandLine = _commandLine + "\t@Email varchar(50),\n";
      _commandLine = _commandLine + "\t@Anestesia bit,\n";
      _commandLine = _commandLine + "\t@SMS bit,\n";
      _commandLine = _commandLine + "\t@Address1 varchar(50),\n";
      _commandLine = _commandLine + "\t@Address2 varchar(50),\n";
      _commandLine = _commandLine + "\t@PostalCode varchar(10),\n";
      _commandLine = _commandLine + "\t@City varchar(50),\n";
      _commandLine = _commandLine + "\t@MunicipalityCode varchar(4),\n";
      _commandLine = _commandLine + "\t@AddressDiffer bit,\n";
      _commandLine = _commandLine + "\t@Home varchar(30), \n";
      _commandLine = _commandLine + "\t@Work varchar(30), \n";
      _commandLine = _commandLine + "\t@Fax varchar(30), \n";
      _commandLine = _commandLine + "\t@Mobile varchar(30), \n";
      _commandLine = _commandLine + "\t@NBHealth bit,\n";
      _commandLine = _commandLine + "\t@BoxNo varchar(5),\n";
      _commandLine = _commandLine + "\t@OrthoRecord bit,\n";
      _commandLine = _commandLine + "\t@OrthoRetention bit,\n";
      _commandLine = _commandLine + "\t@OrthoActive bit,\n";
      _commandLine = _commandLine + "\t@EconomicResp_ID int,\n";
      _commandLine = _commandLine + "\t@ShowPhone_ID int,\n";
      _commandLine = _commandLine + "\t@AccountNumber VarChar(20),\n";
      _commandLine = _commandLine + "\t@SocialSecurityOfficeNo VarChar(16)\n";
      _commandLine = _commandLine + ")\n";
      _commandLine = _commandLine + "AS\n";
      // With NOCOUNT OFF the server still sends a rows-affected message for each INSERT, ahead of
      // the result set produced by the final EXEC.
      _commandLine = _commandLine + "SET NOCOUNT OFF;\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--DECLARE @CustomerNo int\n";
      _commandLine = _commandLine + "--Declare @ActorID int \n";
      // XACT_ABORT ON makes any run-time error roll back the whole transaction and stop the batch.
      // A failure in a later insert, such as Address, therefore leaves no MainActor or
      // CustomerActor row behind.
      _commandLine = _commandLine + "SET XACT_ABORT ON;\n";
      _commandLine = _commandLine + "BEGIN TRAN\n";
      // Since @SetCustomerNo is a bit, "> 0" is true only for 1. In that case SelectNewCustomerNo
      // writes a new number into @CustomerNo and overwrites any value the caller passed.
      _commandLine = _commandLine + "if(@SetCustomerNo > 0)\n";
      _commandLine = _commandLine + "BEGIN\n";
      _commandLine = _commandLine + "\tEXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
      _commandLine = _commandLine + "\tSet @CustomerNo = @CustomerNo\n";
      _commandLine = _commandLine + "END\n";
      _commandLine = _commandLine + "\n";
      // RegDate and RevDate fall back to the server's current time only when NULL is passed or the
      // argument is omitted; an explicit date is stored unchanged.
      _commandLine = _commandLine + "if (@RegDate is null)  set @RegDate = getDate()\n";
      _commandLine = _commandLine + "if (@RevDate is null)  set @RevDate = getDate()\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--Declare @PatientID int \n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "INSERT INTO MainActor\n";
      // ActorType is fixed at 1 for every row this procedure creates; the other columns come
      // straight from the matching parameters.
      _commandLine = _commandLine + "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber)\n";
      _commandLine = _commandLine + "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber);\n";
      _commandLine = _commandLine + "\n";
      // This runs directly after the MainActor insert so that @@Identity still holds the identity
      // that insert produced. The CustomerActor, PatientActor, Address and Phone rows all link to
      // the patient through this value.
      _commandLine = _commandLine + "set @PatientID = @@Identity\n";
      _commandLine = _commandLine + "\n";
      // CustomerActor shares its key with MainActor: ActorID is the identity just read, and it
      // carries the responsible employee and business, the customer number and the protection
      // flag.
      _commandLine = _commandLine + "INSERT INTO CustomerActor\n";
      _commandLine = _commandLine + "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo)\n";
      _commandLine = _commandLine + "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo);\n";
      _commandLine = _commandLine + "\n";
      // @Quitted, @Moved, @Deceased and @Anestesia are written to columns named RegQuitted,
      // RegMoved, RegDeceased and AnaesthesiaWanted, so the parameter and column names differ
      // here.
      _commandLine = _commandLine + "INSERT INTO PatientActor\n";
      _commandLine = _commandLine + "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoActive, EconomicResp_ID, ShowPhone_ID)\n";
      _commandLine = _commandLine + "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoActive, @EconomicResp_ID, @ShowPhone_ID);\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "\n";
      // An Address row is created only when Address1, PostalCode or City is non-null. For example,
      // a call with just @Address2 set creates no address, and @Address2 is then dropped. When the
      // row is made it gets Priority 1 and an empty Name.
      _commandLine = _commandLine + "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
      _commandLine = _commandLine + "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "\n";
      // Each of the four phone parameters is checked on its own, so a patient can get from zero to
      // four Phone rows. Every row has Priority 1.
      _commandLine = _commandLine + "if (@Home is not null) begin\n";
      // The PhoneType_ID literals follow the parameter: Home uses 2, Work 1, Fax 3 and Mobile 4.
      // The same literals must be kept wherever these rows are read back.
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Home, 2, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "if (@Work is not null) begin\n";
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Work, 1, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "if (@Fax is not null ) begin\n";
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Fax, 3, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "if (@Mobile is not null) begin\n";
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Mobile, 4, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--Exec SelectPatientByID @PatientID\n";
      // Everything from BEGIN TRAN to here is committed together; the SELECT that follows runs
      // outside the transaction.
      _commandLine = _commandLine + "COMMIT TRAN\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--set @PatientID = @PatientID\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--select @PatientID as ActorID\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--set @PatientID = @@Identity\n";
      _commandLine = _commandLine + "--SELECT @@Identity \n";
      // After the commit, SelectPatientByID is run with the new id, so the caller gets the stored
      // patient as a result set in addition to the @PatientID output value.
      _commandLine = _commandLine + "  Exec SelectPatientByID @PatientID\n";
      // CommandLine receives the whole accumulated script; the method returns the SP without
      // running it.
      result.CommandLine = _commandLine;
      return result;
    }

    [OpusDB("InsertPatient", 485, OpusAppVer.Opus60, 1257, OpusBuild.Default, OpusAppVer.Opus60, 1404)]
      public SP InsertPatient1404()
    {
      // The constructor arguments must match the attribute above it, just as in the 1257 builder.
      SP result = new SP("InsertPatient", OpusAppVer.Opus60, 1257, "", OpusAppVer.Opus60, 1404);
      // The field is reset again because the previous builder left its full script in
      // _commandLine.
      _commandLine = "";
      // This script opens with a blank line and an indented CREATE PROCEDURE; SQL Server ignores
      // the leading whitespace, so this has no effect on the procedure.
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "             CREATE PROCEDURE dbo.InsertPatient\n";
      _commandLine = _commandLine + "(\n";
      _commandLine = _commandLine + "\t@PatientID int output,\n";
      _commandLine = _commandLine + "\t@SetCustomerNo bit = 1,\n";
      _commandLine = _commandLine + "\t@RespEmployee_ID int,\n";
      _commandLine = _commandLine + "\t@RespBusiness_ID int,\n";
      _commandLine = _commandLine + "\t@Country varchar(50),\n";
      _commandLine = _commandLine + "\t@RegDate smalldatetime = null,\n";
      _commandLine = _commandLine + "\t@RevDate smalldatetime = null,\t\n";
      _commandLine = _commandLine + "\t@CustomerNo int = null, \n";
      _commandLine = _commandLine + "\t@CompanyName varchar(50),\n";
      _commandLine = _commandLine + "\t@OrgNo varchar(50),\n";
      _commandLine = _commandLine + "\t@Title varchar(20),\n";
      _commandLine = _commandLine + "\t@FirstName varchar(50),\n";
      _commandLine = _commandLine + "\t@LastName varchar(50),\n";
      _commandLine = _commandLine + "\t@Initials varchar(5),\n";
      _commandLine = _commandLine + "\t@BirthDate smalldatetime,\n";
      _commandLine = _commandLine + "\t@PersonalNo varchar(40),\n";
      _commandLine = _commandLine + "\t@Sex tinyint,\n";
      _commandLine = _commandLine + "\t@Active bit,\n";
      _commandLine = _commandLine + "\t@Quitted smalldatetime,\n";
      _commandLine = _commandLine + "\t@Moved smalldatetime,\n";
      _commandLine = _commandLine + "\t@Deceased smalldatetime,\n";
      _commandLine = _commandLine + "\t@Notes varchar(2000),\n";
      _commandLine = _commandLine + "\t@CreationType tinyint,\n";
      _commandLine = _commandLine + "\t@Profession varchar(50),\n";
      _commandLine = _commandLine + "\t@HaveNBActor bit,\n";
      _commandLine = _commandLine + "\t@Protected bit,\n";
      _commandLine = _commandLine + "\t@Email varchar(50),\n";
      _commandLine = _commandLine + "\t@Anestesia bit,\n";
      _commandLine = _commandLine + "\t@SMS bit,\n";
      _commandLine = _commandLine + "\t@Address1 varchar(50),\n";
      _commandLine = _commandLine + "\t@Address2 varchar(50),\n";
      _commandLine = _commandLine + "\t@PostalCode varchar(10),\n";
      _commandLine = _commandLine + "\t@City varchar(50),\n";
      _commandLine = _commandLine + "\t@MunicipalityCode varchar(4),\n";
      _commandLine = _commandLine + "\t@AddressDiffer bit,\n";
      _commandLine = _commandLine + "\t@Home varchar(30), \n";
      _commandLine = _commandLine + "\t@Work varchar(30), \n";
      _commandLine = _commandLine + "\t@Fax varchar(30), \n";
      _commandLine = _commandLine + "\t@Mobile varchar(30), \n";
      _commandLine = _commandLine + "\t@NBHealth bit,\n";
      _commandLine = _commandLine + "\t@BoxNo varchar(5),\n";
      _commandLine = _commandLine + "\t@OrthoRecord bit,\n";
      _commandLine = _commandLine + "\t@OrthoRetention bit,\n";
      // The new date parameters have no default, so every caller of this version must pass them,
      // even if only as NULL.
      _commandLine = _commandLine + "\t@OrthoRetDate smalldatetime,\n";
      _commandLine = _commandLine + "\t@OrthoActive bit,\n";
      _commandLine = _commandLine + "\t@OrthoActiveDate smalldatetime,\n";
      _commandLine = _commandLine + "\t@EconomicResp_ID int,\n";
      _commandLine = _commandLine + "\t@ShowPhone_ID int,\n";
      _commandLine = _commandLine + "\t@AccountNumber VarChar(20),\n";
      _commandLine = _commandLine + "\t@SocialSecurityOfficeNo VarChar(16)\n";
      _commandLine = _commandLine + ")\n";
      _commandLine = _commandLine + "AS\n";
      _commandLine = _commandLine + "SET NOCOUNT OFF;\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--DECLARE @CustomerNo int\n";
      _commandLine = _commandLine + "--Declare @ActorID int \n";
      // XACT_ABORT ON again makes any error inside the transaction roll back every insert it has
      // made.
      _commandLine = _commandLine + "SET XACT_ABORT ON\n";
      _commandLine = _commandLine + "BEGIN TRAN\n";
      _commandLine = _commandLine + "if(@SetCustomerNo > 0)\n";
      _commandLine = _commandLine + "BEGIN\n";
      _commandLine = _commandLine + "\tEXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
      _commandLine = _commandLine + "\tSet @CustomerNo = @CustomerNo\n";
      _commandLine = _commandLine + "END\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "if (@RegDate is null)  set @RegDate = getDate()\n";
      _commandLine = _commandLine + "if (@RevDate is null)  set @RevDate = getDate()\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--Declare @PatientID int \n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "INSERT INTO MainActor\n";
      _commandLine = _commandLine + "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber)\n";
      _commandLine = _commandLine + "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber);\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "set @PatientID = @@Identity\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "INSERT INTO CustomerActor\n";
      _commandLine = _commandLine + "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo)\n";
      _commandLine = _commandLine + "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo);\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "INSERT INTO PatientActor\n";
      // The column list gains OrthoRetDate and OrthoActiveDate, and the VALUES list below gains
      // them in the same positions. Columns and values are matched by position, so both lists must
      // change together.
      _commandLine = _commandLine + "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID)\n";
      _commandLine = _commandLine + "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID);\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
      _commandLine = _commandLine + "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "if (@Home is not null) begin\n";
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Home, 2, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "if (@Work is not null) begin\n";
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Work, 1, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "if (@Fax is not null ) begin\n";
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Fax, 3, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "if (@Mobile is not null) begin\n";
      _commandLine = _commandLine + " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Mobile, 4, 1)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--Exec SelectPatientByID @PatientID\n";
      _commandLine = _commandLine + "COMMIT TRAN\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--set @PatientID = @PatientID\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--select @PatientID as ActorID\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--set @PatientID = @@Identity\n";
      _commandLine = _commandLine + "--SELECT @@Identity \n";
      // As before, the new patient is selected only after COMMIT, so the result set shows
      // committed data.
      _commandLine = _commandLine + "  Exec SelectPatientByID @PatientID\n";
      result.CommandLine = _commandLine;
      return result;
    }

    /// <summary>
    /// This variant covers Opus62 1640 to 1685 and sets its own version pair in both the attribute
    /// and the constructor below.
    /// </summary>
    [OpusDB("InsertPatient", 485, OpusAppVer.Opus62, 1640, OpusBuild.Default, OpusAppVer.Opus62, 1685)]
      public SP InsertPatient1685()
    {
      // The from and to builds here belong to Opus62, unlike the Opus60 pairs of the two earlier
      // builders in this file.
      SP result = new SP("InsertPatient", OpusAppVer.Opus62, 1640, "", OpusAppVer.Opus62, 1685);
      _commandLine = "";
      // The procedure name is written in bracketed form here; it resolves to the same
      // dbo.InsertPatient.
      _commandLine = _commandLine + "CREATE PROCEDURE [dbo].[InsertPatient]\n";
      _commandLine = _commandLine + "(\n";
      _commandLine = _commandLine + "\t@PatientID int output,\n";
      _commandLine = _commandLine + "\t@SetCustomerNo bit = 1,\n";
      _commandLine = _commandLine + "\t@RespEmployee_ID int,\n";
      _commandLine = _commandLine + "\t@RespBusiness_ID int,\n";
      _commandLine = _commandLine + "\t@Country varchar(50),\n";
      _commandLine = _commandLine + "\t@RegDate smalldatetime = null,\n";
      _commandLine = _commandLine + "\t@RevDate smalldatetime = null,\t\n";
      _commandLine = _commandLine + "\t@CustomerNo int = null, \n";
      _commandLine = _commandLine + "\t@CompanyName varchar(50),\n";
      _commandLine = _commandLine + "\t@OrgNo varchar(50),\n";
      _commandLine = _commandLine + "\t@Title varchar(20),\n";
      _commandLine = _commandLine + "\t@FirstName varchar(50),\n";
      _commandLine = _commandLine + "\t@LastName varchar(50),\n";
      _commandLine = _commandLine + "\t@Initials varchar(5),\n";
      _commandLine = _commandLine + "\t@BirthDate smalldatetime,\n";
      _commandLine = _commandLine + "\t@PersonalNo varchar(40),\n";
      _commandLine = _commandLine + "\t@Sex tinyint,\n";
      _commandLine = _commandLine + "\t@Active bit,\n";
      _commandLine = _commandLine + "\t@Quitted smalldatetime,\n";
      _commandLine = _commandLine + "\t@Moved smalldatetime,\n";
      _commandLine = _commandLine + "\t@Deceased smalldatetime,\n";
      _commandLine = _commandLine + "\t@Notes varchar(2000),\n";
      _commandLine = _commandLine + "\t@CreationType tinyint,\n";
      _commandLine = _commandLine + "\t@Profession varchar(50),\n";
      _commandLine = _commandLine + "\t@HaveNBActor bit,\n";
      _commandLine = _commandLine + "\t@Protected bit,\n";
      _commandLine = _commandLine + "\t@Email varchar(50),\n";
      _commandLine = _commandLine + "\t@Anestesia bit,\n";
      _commandLine = _commandLine + "\t@SMS bit,\n";
      _commandLine = _commandLine + "\t@Address1 varchar(50),\n";
      _commandLine = _commandLine + "\t@Address2 varchar(50),\n";
      _commandLine = _commandLine + "\t@PostalCode varchar(10),\n";
      _commandLine = _commandLine + "\t@City varchar(50),\n";
      _commandLine = _commandLine + "\t@MunicipalityCode varchar(4),\n";
      _commandLine = _commandLine + "\t@AddressDiffer bit,\n";
      _commandLine = _commandLine + "\t@Home varchar(30), \n";
      _commandLine = _commandLine + "\t@Work varchar(30), \n";
      _commandLine = _commandLine + "\t@Fax varchar(30), \n";
      _commandLine = _commandLine + "\t@Mobile varchar(30), \n";
      _commandLine = _commandLine + "\t@NBHealth bit,\n";
      // @BoxNo is declared varchar(6) here, where the earlier variants use varchar(5).
      _commandLine = _commandLine + "\t@BoxNo varchar(6),\n";
      _commandLine = _commandLine + "\t@OrthoRecord bit,\n";
      _commandLine = _commandLine + "\t@OrthoRetention bit,\n";
      _commandLine = _commandLine + "\t@OrthoRetDate smalldatetime,\n";
      _commandLine = _commandLine + "\t@OrthoActive bit,\n";
      _commandLine = _commandLine + "\t@OrthoActiveDate smalldatetime,\n";
      _commandLine = _commandLine + "\t@EconomicResp_ID int,\n";
      _commandLine = _commandLine + "\t@ShowPhone_ID int,\n";
      _commandLine = _commandLine + "\t@AccountNumber VarChar(20),\n";
      _commandLine = _commandLine + "\t@SocialSecurityOfficeNo VarChar(16),\n";
      // @PassportNo, @EUCertificateNo and @InvoicingRefNo have no defaults, so callers of this
      // version must supply all three, NULL included.
      _commandLine = _commandLine + "\t@PassportNo VarChar(50),\n";
      _commandLine = _commandLine + "\t@EUCertificateNo VarChar(50),\n";
      _commandLine = _commandLine + "\t@InvoicingRefNo VarChar(50)\n";
      _commandLine = _commandLine + ")\n";
      _commandLine = _commandLine + "AS\n";
      _commandLine = _commandLine + "SET NOCOUNT OFF;\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--DECLARE @CustomerNo int\n";
      _commandLine = _commandLine + "--Declare @ActorID int \n";
      _commandLine = _commandLine + "SET XACT_ABORT ON\n";
      _commandLine = _commandLine + "BEGIN TRAN\n";
      _commandLine = _commandLine + "if(@SetCustomerNo > 0)\n";
      _commandLine = _commandLine + "BEGIN\n";
      _commandLine = _commandLine + "\tEXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
      _commandLine = _commandLine + "\tSet @CustomerNo = @CustomerNo\n";
      _commandLine = _commandLine + "END\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "if (@RegDate is null)  set @RegDate = getDate()\n";
      _commandLine = _commandLine + "if (@RevDate is null)  set @RevDate = getDate()\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--Declare @PatientID int \n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "INSERT INTO MainActor\n";
      // In this version the Home, Work, Fax and Mobile numbers are stored as columns of the
      // MainActor row. No Phone rows are created, so all four values are saved even when they are
      // NULL.
      _commandLine = _commandLine + "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber, Home, Work, Fax, Mobile)\n";
      _commandLine = _commandLine + "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "set @PatientID = @@Identity\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "INSERT INTO CustomerActor\n";
      // InvoicingRefNo is stored on the CustomerActor row. PassportNo and EUCertificateNo go to
      // PatientActor below.
      _commandLine = _commandLine + "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo, InvoicingRefNo)\n";
      _commandLine = _commandLine + "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo, @InvoicingRefNo);\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "INSERT INTO PatientActor\n";
      // PassportNo and EUCertificateNo are added at the end of both the column and VALUES lists,
      // so the positional match between the two lists still holds.
      _commandLine = _commandLine + "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID, PassportNo, EUCertificateNo)\n";
      _commandLine = _commandLine + "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID, @PassportNo, @EUCertificateNo);\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "\n";
      // @Address2 now counts too: a call with only @Address2 set creates an Address row here,
      // which the two earlier variants would not do.
      _commandLine = _commandLine + "if (@Address1 is not null OR @Address2 is not null OR  @PostalCode is not null OR @City is not null) begin\n";
      _commandLine = _commandLine + "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
      _commandLine = _commandLine + "end\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--Exec SelectPatientByID @PatientID\n";
      // This commit covers the MainActor, CustomerActor, PatientActor and optional Address
      // inserts, because this variant has no phone inserts.
      _commandLine = _commandLine + "COMMIT TRAN\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--set @PatientID = @PatientID\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--select @PatientID as ActorID\n";
      _commandLine = _commandLine + "\n";
      _commandLine = _commandLine + "--set @PatientID = @@Identity\n";
      _commandLine = _commandLine + "--SELECT @@Identity \n";
      // The procedure still ends by returning SelectPatientByID's result set for the new id after
      // the commit.
      _commandLine = _commandLine + "  Exec SelectPatientByID @PatientID\n";
      // The assembled script is handed to the SP, and _commandLine keeps a copy until the next
      // builder clears it.
      result.CommandLine = _commandLine;
      return result;
    }
  }
}
