/*
 * Each method returns an SP object holding the full SQL text of one version of the
 * dbo.InsertCustomer stored procedure, built up line by line in the shared _commandLine field and
 * then copied into the object's CommandLine. The four methods form a chain: the version pair each
 * one starts from in its OpusDB attribute and SP constructor is the pair the previous method ends
 * at, from (Opus62, 1640) through to (Opus71, 2009). Every version runs the same script inside one
 * transaction. It picks a customer number if none was given, inserts a MainActor row and a
 * CustomerActor row, optionally inserts an Address row, commits, and then calls SelectCustomer.
 * The versions differ only in a few parameters and columns, noted at each method.
 */
namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region InsertCustomer

        //InsertCustomer

[OpusDB("InsertCustomer", 2540, OpusAppVer.Opus62, 1640, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1685)]
public SP InsertCustomer1685()
{
// The version values passed here repeat those in the OpusDB attribute above. A change to the range
// must be made in both places, and the starting pair must stay equal to the previous method's
// ending pair so the chain has no gap.
SP _thisSP = new SP("InsertCustomer", OpusAppVer.Opus62, 1640, "", OpusAppVer.Opus62, 1685);
// _commandLine is a field shared by the class, and the lines below only append to it. Clearing it
// first keeps text left by an earlier call from being prepended to this script.
_commandLine = "";
_commandLine += "     CREATE PROCEDURE dbo.InsertCustomer\n";
_commandLine += "(\n";
_commandLine += "	@ActorType int,\n";
_commandLine += "	@ClassicID int,\n";
// RegDate and RevDate are the only parameters given a default, so a caller may omit them. Every
// other parameter has no default and must be supplied on each call, even when its value is NULL.
_commandLine += "	@RegDate smalldatetime = null,\n";
_commandLine += "	@RevDate smalldatetime = null,	\n";
_commandLine += "	@Active bit,\n";
_commandLine += "	@Notes VarChar(2000),\n";
_commandLine += "	@CreationType tinyint,\n";
_commandLine += "	@Country VarChar(50),\n";
_commandLine += "	@HaveNBActor bit,\n";
_commandLine += "	@Email VarChar(50),\n";
_commandLine += "	@CompanyName VarChar(50),\n";
_commandLine += "	@OrgNo VarChar(50),\n";
_commandLine += "	@Title VarChar(20),\n";
_commandLine += "	@FirstName VarChar(50),\n";
_commandLine += "	@LastName VarChar(50),\n";
_commandLine += "	@Initials VarChar(5),\n";
_commandLine += "	@BirthDate smalldatetime,\n";
_commandLine += "	@PersonalNo VarChar(40),\n";
_commandLine += "	@Sex tinyint,\n";
_commandLine += "	@Profession VarChar(50),\n";
_commandLine += "	@Home VarChar(30), \n";
_commandLine += "	@Work VarChar(30), \n";
_commandLine += "	@Fax VarChar(30), \n";
_commandLine += "	@Mobile VarChar(30), \n";
_commandLine += "	@Address1 VarChar(50),\n";
_commandLine += "	@Address2 VarChar(50),\n";
_commandLine += "	@PostalCode VarChar(10),\n";
_commandLine += "	@City VarChar(50),\n";
_commandLine += "	@MunicipalityCode VarChar(4),\n";
_commandLine += "	@AddressDiffer bit,\n";
_commandLine += "	@AccountNumber VarChar(20),\n";
_commandLine += "	@AccountType smallint,\n";
_commandLine += "	@RespEmployee_ID int,\n";
// CustomerNo may be passed as NULL. The script then asks SelectNewCustomerNo for a number before
// anything is inserted.
_commandLine += "	@CustomerNo int,\n";
_commandLine += "	@Protected bit,\n";
_commandLine += "	@Speciality int,\n";
_commandLine += "	@SocialSecurityOfficeNo VarChar(16), \n";
_commandLine += "	@InvoicingRefNo VarChar(16)\n";
_commandLine += ")\n";
_commandLine += "AS\n";
// With NOCOUNT OFF, each INSERT sends a row count back to the client, ahead of the result of the
// closing SelectCustomer call.
_commandLine += "SET NOCOUNT OFF;\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "SET XACT_ABORT ON\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "\n";
// ActorID links the three inserted rows. It is set from the MainActor insert and then used as the
// foreign key for CustomerActor and Address, and as the argument to SelectCustomer.
_commandLine += "	DECLARE @ActorID int\n";
_commandLine += "\n";
_commandLine += "	if (@CustomerNo is null) \n";
_commandLine += "	begin\n";
// SelectNewCustomerNo fills CustomerNo through its output parameter. Because this runs after BEGIN
// TRAN, a later failure in the script also rolls back anything that call wrote.
_commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
_commandLine += "	Set @CustomerNo = @CustomerNo\n";
_commandLine += "	end\n";
_commandLine += "\n";
// A missing RegDate or RevDate becomes the server's current time. Being smalldatetime, the stored
// value keeps only minute precision, so a call at 10:15:42 stores about 10:16.
_commandLine += "	if (@RegDate is null)  set @RegDate = getDate()\n";
_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
// MainActor has to be inserted first because it produces the identity value that the CustomerActor
// and Address rows point to. Its column list and VALUES list are matched by position, so any
// column added must go at the same place in both.
_commandLine += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType, Home, Work, Fax, Mobile)\n";
_commandLine += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType, @Home, @Work, @Fax, @Mobile);\n";
_commandLine += "\n";
// @@Identity returns the last identity value made in the session, including one from a trigger. It
// is read right after the MainActor insert, before any further insert in this script could change
// it.
_commandLine += "	set @ActorID = @@Identity\n";
_commandLine += "\n";
// CustomerActor stores the customer-specific fields under the same ActorID, giving a one-to-one
// extension of the MainActor row.
_commandLine += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, InvoicingRefNo)\n";
_commandLine += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo, @InvoicingRefNo);\n";
_commandLine += "\n";
// An Address row is written only if at least one of Address1, Address2, PostalCode or City is not
// NULL. For example, with only City set, a row is inserted. With those four NULL but
// MunicipalityCode or AddressDiffer set, no row is inserted and those values are dropped.
_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
// The new address always gets Priority 1 and an empty Name, and hangs off the new actor through
// Actor_ID.
_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
_commandLine += "	end\n";
_commandLine += "\n";
// XACT_ABORT is ON, so a failed insert rolls the earlier rows back instead of reaching the
// commit.
_commandLine += "COMMIT TRAN\n";
_commandLine += "\n";
// SelectCustomer runs after COMMIT, so it reads the committed rows for the new ActorID. Its result
// set is what the caller receives from this procedure.
_commandLine += "Exec SelectCustomer @ActorID\n";
// The finished script is stored on the SP object. Nothing here runs it; the method only returns
// the text together with its version range.
_thisSP.CommandLine = _commandLine;
return _thisSP;
}
/// <summary>
/// This version starts at (Opus62, 1685), where InsertCustomer1685 ends, and runs to (Opus70,
/// 1795). Its only change is the Locked flag.
/// </summary>
[OpusDB("InsertCustomer", 2540, OpusAppVer.Opus62, 1685, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1795)]
public SP InsertCustomer1795()
{
SP _thisSP = new SP("InsertCustomer", OpusAppVer.Opus62, 1685, "", OpusAppVer.Opus70, 1795);
// The field is cleared again here because every method in this class builds on the same
// _commandLine.
_commandLine = "";
_commandLine += "     CREATE PROCEDURE dbo.InsertCustomer\n";
_commandLine += "(\n";
_commandLine += "	@ActorType int,\n";
_commandLine += "	@ClassicID int,\n";
_commandLine += "	@RegDate smalldatetime = null,\n";
_commandLine += "	@RevDate smalldatetime = null,	\n";
_commandLine += "	@Active bit,\n";
_commandLine += "	@Notes VarChar(2000),\n";
_commandLine += "	@CreationType tinyint,\n";
_commandLine += "	@Country VarChar(50),\n";
_commandLine += "	@HaveNBActor bit,\n";
_commandLine += "	@Email VarChar(50),\n";
_commandLine += "	@CompanyName VarChar(50),\n";
_commandLine += "	@OrgNo VarChar(50),\n";
_commandLine += "	@Title VarChar(20),\n";
_commandLine += "	@FirstName VarChar(50),\n";
_commandLine += "	@LastName VarChar(50),\n";
_commandLine += "	@Initials VarChar(5),\n";
_commandLine += "	@BirthDate smalldatetime,\n";
_commandLine += "	@PersonalNo VarChar(40),\n";
_commandLine += "	@Sex tinyint,\n";
_commandLine += "	@Profession VarChar(50),\n";
_commandLine += "	@Home VarChar(30), \n";
_commandLine += "	@Work VarChar(30), \n";
_commandLine += "	@Fax VarChar(30), \n";
_commandLine += "	@Mobile VarChar(30), \n";
_commandLine += "	@Address1 VarChar(50),\n";
_commandLine += "	@Address2 VarChar(50),\n";
_commandLine += "	@PostalCode VarChar(10),\n";
_commandLine += "	@City VarChar(50),\n";
_commandLine += "	@MunicipalityCode VarChar(4),\n";
_commandLine += "	@AddressDiffer bit,\n";
_commandLine += "	@AccountNumber VarChar(20),\n";
_commandLine += "	@AccountType smallint,\n";
_commandLine += "	@RespEmployee_ID int,\n";
_commandLine += "	@CustomerNo int,\n";
_commandLine += "	@Protected bit,\n";
_commandLine += "	@Speciality int,\n";
_commandLine += "	@SocialSecurityOfficeNo VarChar(16), \n";
_commandLine += "	@InvoicingRefNo VarChar(16), \n";
// Locked is added as the last parameter, with no default, so a caller of this version must always
// pass it.
_commandLine += "	@Locked bit\n";
_commandLine += ")\n";
_commandLine += "AS\n";
_commandLine += "SET NOCOUNT OFF;\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "SET XACT_ABORT ON\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "\n";
_commandLine += "	DECLARE @ActorID int\n";
_commandLine += "\n";
_commandLine += "	if (@CustomerNo is null) \n";
_commandLine += "	begin\n";
_commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
_commandLine += "	Set @CustomerNo = @CustomerNo\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "	if (@RegDate is null)  set @RegDate = getDate()\n";
_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
_commandLine += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType, Home, Work, Fax, Mobile)\n";
_commandLine += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType, @Home, @Work, @Fax, @Mobile);\n";
_commandLine += "\n";
_commandLine += "	set @ActorID = @@Identity\n";
_commandLine += "\n";
// Locked is written to CustomerActor, not MainActor. The rest of the script matches the previous
// version.
_commandLine += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, InvoicingRefNo, Locked)\n";
_commandLine += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked);\n";
_commandLine += "\n";
_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "COMMIT TRAN\n";
_commandLine += "\n";
_commandLine += "Exec SelectCustomer @ActorID\n";
_thisSP.CommandLine = _commandLine;
return _thisSP;
}
/// <summary>
/// This version follows InsertCustomer1795, starting at (Opus70, 1795) and ending at (Opus71,
/// 1980). It adds EmailExtranet.
/// </summary>
[OpusDB("InsertCustomer", 2540, OpusAppVer.Opus70, 1795, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1980)]
public SP InsertCustomer1980()
{
SP _thisSP = new SP("InsertCustomer", OpusAppVer.Opus70, 1795, "", OpusAppVer.Opus71, 1980);
_commandLine = "";
_commandLine += "     CREATE PROCEDURE dbo.InsertCustomer\n";
_commandLine += "(\n";
_commandLine += "	@ActorType int,\n";
_commandLine += "	@ClassicID int,\n";
_commandLine += "	@RegDate smalldatetime = null,\n";
_commandLine += "	@RevDate smalldatetime = null,	\n";
_commandLine += "	@Active bit,\n";
_commandLine += "	@Notes VarChar(2000),\n";
_commandLine += "	@CreationType tinyint,\n";
_commandLine += "	@Country VarChar(50),\n";
_commandLine += "	@HaveNBActor bit,\n";
_commandLine += "	@Email VarChar(50),\n";
_commandLine += "	@CompanyName VarChar(50),\n";
_commandLine += "	@OrgNo VarChar(50),\n";
_commandLine += "	@Title VarChar(20),\n";
_commandLine += "	@FirstName VarChar(50),\n";
_commandLine += "	@LastName VarChar(50),\n";
_commandLine += "	@Initials VarChar(5),\n";
_commandLine += "	@BirthDate smalldatetime,\n";
_commandLine += "	@PersonalNo VarChar(40),\n";
_commandLine += "	@Sex tinyint,\n";
_commandLine += "	@Profession VarChar(50),\n";
_commandLine += "	@Home VarChar(30), \n";
_commandLine += "	@Work VarChar(30), \n";
_commandLine += "	@Fax VarChar(30), \n";
_commandLine += "	@Mobile VarChar(30), \n";
_commandLine += "	@Address1 VarChar(50),\n";
_commandLine += "	@Address2 VarChar(50),\n";
_commandLine += "	@PostalCode VarChar(10),\n";
_commandLine += "	@City VarChar(50),\n";
_commandLine += "	@MunicipalityCode VarChar(4),\n";
_commandLine += "	@AddressDiffer bit,\n";
_commandLine += "	@AccountNumber VarChar(20),\n";
_commandLine += "	@AccountType smallint,\n";
_commandLine += "	@RespEmployee_ID int,\n";
_commandLine += "	@CustomerNo int,\n";
_commandLine += "	@Protected bit,\n";
_commandLine += "	@Speciality int,\n";
_commandLine += "	@SocialSecurityOfficeNo VarChar(16), \n";
_commandLine += "	@InvoicingRefNo VarChar(16), \n";
_commandLine += "	@Locked bit,\n";
// EmailExtranet is declared as VarChar(300), six times the length of the Email parameter.
_commandLine += "	@EmailExtranet VarChar(300)\n";
_commandLine += ")\n";
_commandLine += "AS\n";
_commandLine += "SET NOCOUNT OFF;\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "SET XACT_ABORT ON\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "\n";
_commandLine += "	DECLARE @ActorID int\n";
_commandLine += "\n";
_commandLine += "	if (@CustomerNo is null) \n";
_commandLine += "	begin\n";
_commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
_commandLine += "	Set @CustomerNo = @CustomerNo\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "	if (@RegDate is null)  set @RegDate = getDate()\n";
_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
// EmailExtranet goes at the end of the MainActor column list, and its value is placed at the end
// of the VALUES list to keep the positions aligned.
_commandLine += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType, Home, Work, Fax, Mobile,EmailExtranet)\n";
_commandLine += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
_commandLine += "\n";
_commandLine += "	set @ActorID = @@Identity\n";
_commandLine += "\n";
_commandLine += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, InvoicingRefNo, Locked)\n";
_commandLine += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked);\n";
_commandLine += "\n";
_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "COMMIT TRAN\n";
_commandLine += "\n";
_commandLine += "Exec SelectCustomer @ActorID\n";
_thisSP.CommandLine = _commandLine;
return _thisSP;
}
/// <summary>
/// This is the last version in the chain, from (Opus71, 1980) to (Opus71, 2009). It widens Initials
/// and adds AlternativeID.
/// </summary>
[OpusDB("InsertCustomer", 2540, OpusAppVer.Opus71, 1980, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2009)]
public SP InsertCustomer2009()
{
SP _thisSP = new SP("InsertCustomer", OpusAppVer.Opus71, 1980, "", OpusAppVer.Opus71, 2009);
_commandLine = "";
_commandLine += "     CREATE PROCEDURE dbo.InsertCustomer\n";
_commandLine += "(\n";
_commandLine += "	@ActorType int,\n";
_commandLine += "	@ClassicID int,\n";
_commandLine += "	@RegDate smalldatetime = null,\n";
_commandLine += "	@RevDate smalldatetime = null,	\n";
_commandLine += "	@Active bit,\n";
_commandLine += "	@Notes VarChar(2000),\n";
_commandLine += "	@CreationType tinyint,\n";
_commandLine += "	@Country VarChar(50),\n";
_commandLine += "	@HaveNBActor bit,\n";
_commandLine += "	@Email VarChar(50),\n";
_commandLine += "	@CompanyName VarChar(50),\n";
_commandLine += "	@OrgNo VarChar(50),\n";
_commandLine += "	@Title VarChar(20),\n";
_commandLine += "	@FirstName VarChar(50),\n";
_commandLine += "	@LastName VarChar(50),\n";
// Initials grows from VarChar(5) in the earlier versions to VarChar(6) here.
_commandLine += "	@Initials VarChar(6),\n";
_commandLine += "	@BirthDate smalldatetime,\n";
_commandLine += "	@PersonalNo VarChar(40),\n";
_commandLine += "	@Sex tinyint,\n";
_commandLine += "	@Profession VarChar(50),\n";
_commandLine += "	@Home VarChar(30), \n";
_commandLine += "	@Work VarChar(30), \n";
_commandLine += "	@Fax VarChar(30), \n";
_commandLine += "	@Mobile VarChar(30), \n";
_commandLine += "	@Address1 VarChar(50),\n";
_commandLine += "	@Address2 VarChar(50),\n";
_commandLine += "	@PostalCode VarChar(10),\n";
_commandLine += "	@City VarChar(50),\n";
_commandLine += "	@MunicipalityCode VarChar(4),\n";
_commandLine += "	@AddressDiffer bit,\n";
_commandLine += "	@AccountNumber VarChar(20),\n";
_commandLine += "	@AccountType smallint,\n";
_commandLine += "	@RespEmployee_ID int,\n";
_commandLine += "	@CustomerNo int,\n";
_commandLine += "	@Protected bit,\n";
_commandLine += "	@Speciality int,\n";
_commandLine += "	@SocialSecurityOfficeNo VarChar(16), \n";
_commandLine += "	@InvoicingRefNo VarChar(16), \n";
_commandLine += "	@Locked bit,\n";
_commandLine += "	@EmailExtranet VarChar(300),\n";
// AlternativeID is a new int parameter with no default, so callers of this version must pass it,
// even as NULL.
_commandLine += "	@AlternativeID int\n";
_commandLine += ")\n";
_commandLine += "AS\n";
_commandLine += "SET NOCOUNT OFF;\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += "SET XACT_ABORT ON\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "\n";
_commandLine += "	DECLARE @ActorID int\n";
_commandLine += "\n";
_commandLine += "	if (@CustomerNo is null) \n";
_commandLine += "	begin\n";
_commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID\n";
_commandLine += "	Set @CustomerNo = @CustomerNo\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "	if (@RegDate is null)  set @RegDate = getDate()\n";
_commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "\n";
_commandLine += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType, Home, Work, Fax, Mobile,EmailExtranet)\n";
_commandLine += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType, @Home, @Work, @Fax, @Mobile,@EmailExtranet);\n";
_commandLine += "\n";
_commandLine += "	set @ActorID = @@Identity\n";
_commandLine += "\n";
// AlternativeID is stored on CustomerActor next to Locked. The MainActor and Address statements
// are unchanged from InsertCustomer1980.
_commandLine += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, InvoicingRefNo, Locked, AlternativeID)\n";
_commandLine += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked, @AlternativeID);\n";
_commandLine += "\n";
_commandLine += "	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
_commandLine += "	end\n";
_commandLine += "\n";
_commandLine += "COMMIT TRAN\n";
_commandLine += "\n";
// As in every version, the customer is read back only after the transaction has committed.
_commandLine += "Exec SelectCustomer @ActorID\n";
_thisSP.CommandLine = _commandLine;
return _thisSP;
}
        #endregion



    }
}
