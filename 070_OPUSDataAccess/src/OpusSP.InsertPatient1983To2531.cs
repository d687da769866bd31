/*
 * Builds, as plain strings, the T-SQL that creates the InsertPatient stored procedure at three
 * successive schema steps, and returns each script in an SP object without running it. Each
 * method's attribute and SP constructor name a starting version and a target version, and each
 * target is the next method's start (1685 to 1983 to 2010 to 2531), so the three form a chain. All
 * three clear the class field _commandLine, append to it and copy it into SP.CommandLine, so two
 * builds on one object must not run at once. The procedure inserts MainActor, CustomerActor and
 * PatientActor rows, plus an optional Address row, in one transaction, then calls
 * SelectPatientByID.
 */
using System;
using System.Windows.Forms; 
using OPUS.Main;

namespace OPUS.DataAccess
{
	partial class OpusSP
	{
		#region SPCreateTables


		#region SPInsertPatient

		//Procedure: InsertPatient, Version: 1983, Build: 485
		[OpusDB("InsertPatient", 485, OpusAppVer.Opus62, 1685, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1983)]
		public SP InsertPatient1983()
		{
			// The constructor arguments repeat the attribute's version pair (Opus62 build 1685 up
			// to Opus71 build 1983), so the returned object and the attribute describe the same
			// step.
			SP SPTable = new SP("InsertPatient", OpusAppVer.Opus62, 1685, "", OpusAppVer.Opus71, 1983);

			// _commandLine is a field, not a local, so it still holds the text of the previous
			// build. Clearing it first keeps this script from being appended to the last one.
			_commandLine = "";
			// The script uses CREATE, not ALTER, and SQL Server rejects a CREATE PROCEDURE for a
			// name that already exists. Whatever runs this text therefore needs the older
			// InsertPatient removed first.
			_commandLine += "CREATE PROCEDURE [dbo].[InsertPatient]\n";
			_commandLine += "(\n";
			// @PatientID is filled inside the procedure from the MainActor identity. Any value the
			// caller passes in is overwritten.
			_commandLine += "	@PatientID int output,\n";
			// @SetCustomerNo defaults to 1, so a caller that leaves it out gets the
			// SelectNewCustomerNo step. Passing 0 keeps the caller's @CustomerNo, which itself
			// defaults to null.
			_commandLine += "	@SetCustomerNo bit = 1,\n";
			// Every parameter without a "= value" default must be supplied on each call, or SQL
			// Server fails the call before any statement runs.
			_commandLine += "	@RespEmployee_ID int,\n";
			_commandLine += "	@RespBusiness_ID int,\n";
			_commandLine += "	@Country varchar(50),\n";
			// @RegDate and @RevDate default to null so the body can fill them with the server time
			// when the caller leaves them out.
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
			_commandLine += "	@Locked bit\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			// With NOCOUNT OFF, each INSERT sends a row-count message to the client ahead of the
			// final result set.
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "--DECLARE @CustomerNo int\n";
			_commandLine += "--Declare @ActorID int \n";
			// XACT_ABORT is set before BEGIN TRAN, so the customer-number step is covered as well
			// as the inserts. An error there also ends the batch before any row is written.
			_commandLine += "SET XACT_ABORT ON\n";
			_commandLine += "BEGIN TRAN\n";
			// @SetCustomerNo is a bit, so only 1 passes this test. A 0 skips the block, and so
			// does a null, because null > 0 is unknown and not true.
			_commandLine += "if(@SetCustomerNo > 0)\n";
			_commandLine += "BEGIN\n";
			// @CustomerNo is passed as the output argument. Whatever SelectNewCustomerNo leaves in
			// it is the number stored in CustomerActor, replacing any value the caller gave.
			_commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
			_commandLine += "	Set @CustomerNo = @CustomerNo\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			// getDate() returns the server's current time, and a smalldatetime keeps it to the
			// minute. An explicit date from the caller is kept as given.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "\n";
			_commandLine += "--Declare @PatientID int \n";
			_commandLine += "\n";
			// ActorType is fixed at 1 for every row this procedure inserts. The MainActor row must
			// come first because its identity becomes the key of every later row.
			_commandLine += "INSERT INTO MainActor\n";
			_commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber, Home, Work, Fax, Mobile)\n";
			_commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
			_commandLine += "\n";
			// @@Identity holds the last identity value made in the session. It must be read right
			// after the MainActor insert, before the other inserts, which could otherwise change
			// it.
			_commandLine += "set @PatientID = @@Identity\n";
			_commandLine += "\n";
			// The CustomerActor row shares ActorID with the MainActor row. CustomerNo is null here
			// when @SetCustomerNo was 0 and no @CustomerNo was passed.
			_commandLine += "INSERT INTO CustomerActor\n";
			_commandLine += "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo, InvoicingRefNo, Locked)\n";
			_commandLine += "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked);\n";
			_commandLine += "\n";
			// Several parameters land in columns with other names: @Quitted, @Moved and @Deceased
			// go to RegQuitted, RegMoved and RegDeceased, and @Anestesia goes to
			// AnaesthesiaWanted.
			_commandLine += "INSERT INTO PatientActor\n";
			_commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID, PassportNo, EUCertificateNo)\n";
			_commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID, @PassportNo, @EUCertificateNo);\n";
			_commandLine += "\n";
			_commandLine += "\n";
			// An Address row is written only if at least one of these four values is not null.
			// MunicipalityCode or AddressDiffer alone do not trigger it. An empty string counts as
			// not null: @Address1 = '' with the rest null still inserts a row.
			_commandLine += "if (@Address1 is not null OR @Address2 is not null OR  @PostalCode is not null OR @City is not null) begin\n";
			// The row always gets Priority 1 and an empty Name, and it is tied to the new actor
			// through Actor_ID.
			_commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "--Exec SelectPatientByID @PatientID\n";
			// The inserts are in one transaction, so none of the actor rows is kept on its own if
			// the commit is reached. XACT_ABORT is ON, so an error inside the batch rolls back the
			// rows that were already inserted.
			_commandLine += "COMMIT TRAN\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @PatientID\n";
			_commandLine += "\n";
			_commandLine += "--select @PatientID as ActorID\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @@Identity\n";
			_commandLine += "--SELECT @@Identity \n";
			// SelectPatientByID runs after COMMIT, so it reads the committed rows outside the
			// transaction. Its result comes back to the caller along with the @PatientID output
			// value.
			_commandLine += "  Exec SelectPatientByID @PatientID\n";

			// Only the script text is stored in the returned object. Nothing in this method opens
			// a connection or runs the SQL.
			SPTable.CommandLine = _commandLine;
			return SPTable;
		}

		//Procedure: InsertPatient, Version: 2010, Build: 485
		[OpusDB("InsertPatient", 485, OpusAppVer.Opus71, 1983, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2010)]
		public SP InsertPatient2010()
		{
			// This step goes from Opus71 build 1983 to build 2010, matching the attribute above.
			// The body keeps the same order of inserts as InsertPatient1983.
			SP SPTable = new SP("InsertPatient", OpusAppVer.Opus71, 1983, "", OpusAppVer.Opus71, 2010);

			// The reset is needed here too, because _commandLine still holds the InsertPatient1983
			// script if that method ran first on this object.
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
			// Initials widens from varchar(5) to varchar(6), @Email from 50 to 300 and @BoxNo from
			// 6 to 10. SQL Server silently truncates a longer value passed to a varchar parameter,
			// so "ABCDEF" became "ABCDE" under the old width and now arrives whole.
			_commandLine += "	@Initials varchar(6),\n";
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
			_commandLine += "	@Email varchar(300),\n";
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
			_commandLine += "	@BoxNo varchar(10),\n";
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
			_commandLine += "	@Locked bit\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "--DECLARE @CustomerNo int\n";
			_commandLine += "--Declare @ActorID int \n";
			// The transaction handling is unchanged here: an error after BEGIN TRAN rolls back
			// every row inserted so far.
			_commandLine += "SET XACT_ABORT ON\n";
			_commandLine += "BEGIN TRAN\n";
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
			_commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber, Home, Work, Fax, Mobile)\n";
			_commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
			_commandLine += "\n";
			// As in InsertPatient1983, the identity is read right after the MainActor insert, so
			// the CustomerActor and PatientActor rows use the new actor's key.
			_commandLine += "set @PatientID = @@Identity\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO CustomerActor\n";
			_commandLine += "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo, InvoicingRefNo, Locked)\n";
			_commandLine += "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked);\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO PatientActor\n";
			_commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID, PassportNo, EUCertificateNo)\n";
			_commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID, @PassportNo, @EUCertificateNo);\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "if (@Address1 is not null OR @Address2 is not null OR  @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "--Exec SelectPatientByID @PatientID\n";
			_commandLine += "COMMIT TRAN\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @PatientID\n";
			_commandLine += "\n";
			_commandLine += "--select @PatientID as ActorID\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @@Identity\n";
			_commandLine += "--SELECT @@Identity \n";
			// The patient is re-read after the commit, so the caller gets the stored row,
			// including the generated customer number and dates.
			_commandLine += "  Exec SelectPatientByID @PatientID\n";

			SPTable.CommandLine = _commandLine;
			return SPTable;
		}

		//Procedure: InsertPatient, Version: 2531, Build: 485
		[OpusDB("InsertPatient", 485, OpusAppVer.Opus71, 2010, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2531)]
		public SP InsertPatient2531()
		{
			// This step goes from Opus71 build 2010 to build 2531, and its start matches the
			// target of InsertPatient2010.
			SP SPTable = new SP("InsertPatient", OpusAppVer.Opus71, 2010, "", OpusAppVer.Opus71, 2531);

			// Clearing the field again keeps the InsertPatient2010 script out of this one.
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
			_commandLine += "	@Initials varchar(6),\n";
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
			_commandLine += "	@Email varchar(300),\n";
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
			_commandLine += "	@BoxNo varchar(10),\n";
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
			// @Locked is no longer the last parameter, so it now needs a trailing comma before the
			// three new ones.
			_commandLine += "	@Locked bit,\n";
			// @County_ID, @Home_ID and @Section_ID are added last and default to null, so a caller
			// that passes only the older parameters still succeeds and leaves these three columns
			// null. @Home_ID is separate from the @Home phone parameter.
			_commandLine += "	@County_ID int = null, \n";
			_commandLine += "	@Home_ID int = null, \n";
			_commandLine += "	@Section_ID int = null \n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "--DECLARE @CustomerNo int\n";
			_commandLine += "--Declare @ActorID int \n";
			_commandLine += "SET XACT_ABORT ON\n";
			_commandLine += "BEGIN TRAN\n";
			_commandLine += "if(@SetCustomerNo > 0)\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, 1, @RespEmployee_ID\n";
			_commandLine += "	Set @CustomerNo = @CustomerNo\n";
			_commandLine += "END\n";
			_commandLine += "\n";
			// The date defaults behave as before: a missing date takes the server time, rounded to
			// the minute by smalldatetime.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "\n";
			_commandLine += "--Declare @PatientID int \n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO MainActor\n";
			_commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber, Home, Work, Fax, Mobile)\n";
			_commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
			_commandLine += "\n";
			_commandLine += "set @PatientID = @@Identity\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO CustomerActor\n";
			_commandLine += "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo, InvoicingRefNo, Locked)\n";
			_commandLine += "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked);\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO PatientActor\n";
			// PatientActor now also takes County_ID, Home_ID and Section_ID, in the same order as
			// the VALUES list on the next line. The column list and the value list must stay in
			// step.
			_commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoRetDate, OrthoActive, OrthoActiveDate, EconomicResp_ID, ShowPhone_ID, PassportNo, EUCertificateNo, County_ID, Home_ID, Section_ID)\n";
			_commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoRetDate, @OrthoActive, @OrthoActiveDate, @EconomicResp_ID, @ShowPhone_ID, @PassportNo, @EUCertificateNo, @County_ID, @Home_ID, @Section_ID);\n";
			_commandLine += "\n";
			_commandLine += "\n";
			// The Address condition is unchanged: the three new IDs play no part in whether an
			// Address row is written.
			_commandLine += "if (@Address1 is not null OR @Address2 is not null OR  @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "--Exec SelectPatientByID @PatientID\n";
			_commandLine += "COMMIT TRAN\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @PatientID\n";
			_commandLine += "\n";
			_commandLine += "--select @PatientID as ActorID\n";
			_commandLine += "\n";
			_commandLine += "--set @PatientID = @@Identity\n";
			_commandLine += "--SELECT @@Identity \n";
			// As in the other steps, the final select runs after the commit and returns the
			// patient with the new County_ID, Home_ID and Section_ID values.
			_commandLine += "  Exec SelectPatientByID @PatientID\n";

			// The returned SP carries the full 2531 script. Its version pair lets a caller pick
			// this step after the 2010 one.
			SPTable.CommandLine = _commandLine;
			return SPTable;
		}
		#endregion SPInsertPatient


		#endregion SPCreateTables
	}
}
