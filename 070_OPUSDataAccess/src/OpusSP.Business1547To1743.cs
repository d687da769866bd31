/*
 * Builds the CREATE PROCEDURE text for the UpdateBusiness and InsertBusiness stored procedures and
 * wraps each in an SP object carrying the name, version and build numbers that also appear in its
 * OpusDB attribute. Each method clears the shared _commandLine member, appends the T-SQL one line
 * at a time, copies the finished text into sp.CommandLine and returns the SP, so nothing is run
 * against the database here. Both procedures write one business across MainActor, BusinessActor,
 * EconomySettingActor and Address, keyed by a single actor ID. Each procedure then ends by
 * executing a select procedure, so the caller receives the saved business as a result set. The two
 * InsertBusiness methods produce the same procedure name for consecutive build ranges.
 */
using System;
using System.Windows.Forms;
namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// The procedure name and the version/build pairs here are repeated by hand in the SP
		/// constructor below; nothing in this method ties the two together, so a change to one must
		/// be copied to the other.
		/// </summary>
		[OpusDB("UpdateBusiness",805,OpusAppVer.Opus62,1500,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1547)]
		public SP UpdateBusiness1547()
		{
			SP sp = new SP("UpdateBusiness",OpusAppVer.Opus62,1500,"",OpusAppVer.Opus62,1547);
			 
// _commandLine is shared by every method of OpusSP, so it is reset first; without this the
// previous method's procedure text would end up in front of this one.
_commandLine  = ""; 
_commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
_commandLine += "(\n";
// @BusinessID is the key for every UPDATE, for the existence checks on EconomySettingActor and
// Address, and for the final select.
_commandLine += "@BusinessID [int],\n";
_commandLine += "@BusinessLicenseID int,\n";
// @TS_Business must be the timestamp value read together with the business; it is the only value
// the row-version check below compares against.
_commandLine += "@TS_Business timestamp, \n";
_commandLine += "@RespEmployee_ID [int],\n";
_commandLine += "@Enterprise_ID [int],\n";
_commandLine += "@BusinessName [varchar](50),\n";
_commandLine += "@OrgNo [varchar](50),\n";
_commandLine += "@Active bit,\n";
_commandLine += "@ActiveLicense bit,\n";
// @RevDate and @Notes are the only parameters with defaults, so a caller may omit just these two;
// every other parameter must be supplied, even if as NULL.
_commandLine += "@RevDate smalldatetime = null,\n";
_commandLine += "@Notes varchar(2000) = '' ,\n";
_commandLine += "@Home varchar(30), \n";
_commandLine += "@Work varchar(30), \n";
_commandLine += "@Fax varchar(30), \n";
_commandLine += "@Mobile varchar(30), \n";
_commandLine += "@Address1 varchar(50),\n";
_commandLine += "@Address2 varchar(50),\n";
_commandLine += "@PostalCode varchar(10),\n";
_commandLine += "@City varchar(50),\n";
_commandLine += "@MunicipalityCode varchar(4),\n";
_commandLine += "@AddressDiffer bit,\n";
_commandLine += "@FirstName varchar(50), \n";
_commandLine += "@LastName varchar(50), \n";
_commandLine += "@Title varchar(20), \n";
_commandLine += "@Initials varchar(5),\n";
_commandLine += "@PersonalNo varchar(40),\n";
_commandLine += "@Sex tinyint,\n";
_commandLine += "@Profession varchar(50),\n";
_commandLine += "@Email varchar(50),\n";
_commandLine += "@BirthDate smalldatetime,\n";
/*Eco Settings*/;
// The economy-setting parameters below are always required but are only written to
// EconomySettingActor when @UpdateEcoSettings is 1.
_commandLine += "@ReminderFee Decimal(9,2),\n";
_commandLine += "@DaysToDue SmallInt,\n";
_commandLine += "@DaysDueToReminder1 SmallInt,\n";
_commandLine += "@DaysDueToReminder2 SmallInt,\n";
_commandLine += "@DaysToDeptRecovery SmallInt,\n";
_commandLine += "@RegistratedCompany bit,\n";
_commandLine += "@AccountType SmallInt,\n";
_commandLine += "@AccountNumber VarChar(20),\n";
_commandLine += "@MinInterestFee Decimal(9,2),\n";
_commandLine += "@DaysBeforeInterest SmallInt,\n";
_commandLine += "@UseOCR bit,\n";
_commandLine += "@OCRID VarChar(10),\n";
_commandLine += "@DeptRecoveryFee Decimal(9,2),\n";
_commandLine += "@InvoiceFee Decimal(9,2),\n";
_commandLine += "@PatDealsWithDentInc bit,\n";
_commandLine += "@InterestRate Decimal(9,2),\n";
_commandLine += "@PaymReceiver SmallInt,\n";
_commandLine += "@DaysReminder SmallInt,\n";
_commandLine += "@ReminderFee2 Decimal(9,2),\n";
_commandLine += "@MinLoss Decimal(9,2),\n";
_commandLine += "@AdmFee bit,\n";
_commandLine += "@InvoiceType SmallInt,\n";
_commandLine += "@InvoiceExtCheck bit,\n";
_commandLine += "@AbsenteeFee Decimal(9,2),\n";
_commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
// @UpdateEcoSettings controls two things: whether EconomySettingActor is written, and which select
// procedure produces the returned result set.
_commandLine += "@UpdateEcoSettings bit,\n";
_commandLine += "@CostCenter VarChar(20),\n";
_commandLine += "@SupplierNo VarChar(20),\n";
_commandLine += "@ClinicNo VarChar(20),\n";
_commandLine += "@CATType int,\n";
_commandLine += "@CATShopID VarChar(8),\n";
_commandLine += "@CATTermID VarChar(8)\n";
_commandLine += ")\n";
_commandLine += "AS \n";
// With NOCOUNT off, each INSERT and UPDATE sends a rows-affected message to the client ahead of
// the final result set.
_commandLine += "SET NOCOUNT OFF; \n";
// A caller that omits @RevDate or passes NULL gets the server's current date and time stored in
// MainActor.RevDate.
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
// The transaction spans the MainActor, BusinessActor, economy-setting and address writes, so they
// commit together.
_commandLine += "BEGIN TRAN\n";
// The row-version check compares the caller's timestamp with the stored one, so a save based on a
// stale read leaves MainActor and the rows written after it unchanged instead of overwriting a
// newer edit.
_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
_commandLine += "\t\t\n";
_commandLine += "\tUPDATE    MainActor \n";
// Name, contact, account and notes fields live on MainActor, while licensing, invoicing and
// payment-terminal fields go to BusinessActor below.
_commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile \n";
_commandLine += "\tWHERE     ActorID = @BusinessID\n";
_commandLine += "\n";
// BusinessActor is updated without an existence check; if no BusinessActor row matches
// @BusinessID, zero rows change and execution simply continues.
_commandLine += "\tUPDATE BusinessActor\n";
_commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID  \n";
_commandLine += "\tWHERE   ActorID = @BusinessID\n";
_commandLine += "\n";
// Example: with @UpdateEcoSettings = 1 and an existing EconomySettingActor row, that row is
// overwritten; with @UpdateEcoSettings = 0 neither this branch nor the insert below runs, and the
// table is left as it was.
_commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
_commandLine += "\tUPDATE    EconomySettingActor \n";
_commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
_commandLine += "\tWHERE     ActorID = @BusinessID\n";
_commandLine += "end\n";
// Reached only when no EconomySettingActor row exists yet, so the first save with
// @UpdateEcoSettings = 1 creates the row instead of updating nothing.
_commandLine += "else IF @updateEcoSettings = 1 begin \n";
_commandLine += "\tINSERT INTO EconomySettingActor \n";
_commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
_commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
_commandLine += "end\n";
_commandLine += "\n";
// An existing address row is always overwritten, even when every address parameter is NULL, which
// clears those columns.
_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
_commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
_commandLine += "\t\tend\n";
// An address row is created only if at least one of Address1, Address2, PostalCode or City is
// non-null; a call where only @MunicipalityCode or @AddressDiffer is set inserts nothing.
_commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
// A new address row is given Priority 1 and an empty Name, and is linked to the business through
// Actor_ID.
_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
_commandLine += "\tend\n";
_commandLine += "\n";
// This end closes the row-version block, so when the timestamp does not match, every write above
// is skipped.
_commandLine += "end\n";
// The commit runs whether or not the timestamp matched; a stale save commits a transaction that
// changed nothing and still returns the current data.
_commandLine += "Commit tran\n";
_commandLine += "\n";
// Example: with @UpdateEcoSettings = 1 the caller gets GetBusinessWithEcoSettings for @BusinessID;
// with 0 it gets SelectBusinessByID, so the shape of the result depends on the flag.
_commandLine += "IF @updateEcoSettings  = 1\n";
_commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
_commandLine += "ELSE\n";
_commandLine += "     exec SelectBusinessByID @BusinessID\n";


			// Only the generated text is stored on the SP; building it has no side effect besides
			// overwriting _commandLine.
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Its build range starts at 1547, the build where UpdateBusiness1547 ends, and stops at
		/// 1563, where InsertBusiness1743 takes over.
		/// </summary>
		[OpusDB("InsertBusiness",800,OpusAppVer.Opus62,1547,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1563)]
		public SP InsertBusiness1563()
		{
			SP sp = new SP("InsertBusiness",OpusAppVer.Opus62,1547,"",OpusAppVer.Opus62,1563);
			 
// Cleared for the same reason as in the other methods: _commandLine still holds whatever text the
// previous method built.
_commandLine  = ""; 
_commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
_commandLine += "( \n";
// The new actor's key does not come from any parameter; the procedure takes it from the identity
// value generated by the MainActor insert.
_commandLine += "@BusinessID int,\n";
_commandLine += "@BusinessLicenseID int,\n";
_commandLine += "@RespEmployee_ID int, \n";
_commandLine += "@Enterprise_ID int, \n";
_commandLine += "@BusinessName varchar(50), \n";
_commandLine += "@OrgNo varchar(50) ,\n";
_commandLine += "@Active bit,\n";
_commandLine += "@ActiveLicense bit, \n";
// A NULL or omitted @RegDate or @RevDate becomes the current server date and time, so a new
// business always has both dates set.
_commandLine += "@RegDate smalldatetime = null,\n";
_commandLine += "@RevDate smalldatetime = null,\n";
_commandLine += "@Notes varchar(2000) = '',\n";
_commandLine += "@Home varchar(30), \n";
_commandLine += "@Work varchar(30), \n";
_commandLine += "@Fax varchar(30), \n";
_commandLine += "@Mobile varchar(30), \n";
_commandLine += "@Address1 varchar(50),\n";
_commandLine += "@Address2 varchar(50),\n";
_commandLine += "@PostalCode varchar(10),\n";
_commandLine += "@City varchar(50),\n";
_commandLine += "@MunicipalityCode varchar(4),\n";
_commandLine += "@AddressDiffer bit,\n";
_commandLine += "@FirstName varchar(50), \n";
_commandLine += "@LastName varchar(50), \n";
_commandLine += "@Title varchar(20), \n";
_commandLine += "@Initials varchar(5),\n";
_commandLine += "@PersonalNo varchar(40),\n";
_commandLine += "@Sex tinyint,\n";
_commandLine += "@Profession varchar(50),\n";
_commandLine += "@Email varchar(50),\n";
_commandLine += "@BirthDate smalldatetime,\n";
/*Eco Settings*/;
_commandLine += "@ReminderFee Decimal(9,2),\n";
_commandLine += "@DaysToDue SmallInt,\n";
_commandLine += "@DaysDueToReminder1 SmallInt,\n";
_commandLine += "@DaysDueToReminder2 SmallInt,\n";
_commandLine += "@DaysToDeptRecovery SmallInt,\n";
_commandLine += "@RegistratedCompany bit,\n";
_commandLine += "@AccountType SmallInt,\n";
_commandLine += "@AccountNumber VarChar(20),\n";
_commandLine += "@MinInterestFee Decimal(9,2),\n";
_commandLine += "@DaysBeforeInterest SmallInt,\n";
_commandLine += "@UseOCR bit,\n";
_commandLine += "@OCRID VarChar(10),\n";
_commandLine += "@DeptRecoveryFee Decimal(9,2),\n";
_commandLine += "@InvoiceFee Decimal(9,2),\n";
_commandLine += "@PatDealsWithDentInc bit,\n";
_commandLine += "@InterestRate Decimal(9,2),\n";
_commandLine += "@PaymReceiver SmallInt,\n";
_commandLine += "@DaysReminder SmallInt,\n";
_commandLine += "@ReminderFee2 Decimal(9,2),\n";
_commandLine += "@MinLoss Decimal(9,2),\n";
_commandLine += "@AdmFee bit,\n";
_commandLine += "@InvoiceType SmallInt,\n";
_commandLine += "@InvoiceExtCheck bit,\n";
_commandLine += "@AbsenteeFee Decimal(9,2),\n";
_commandLine += "@UseEnterpriseEcoSettings bit,\n";
_commandLine += "@CostCenter VarChar(20),\n";
_commandLine += "@SupplierNo VarChar(20),\n";
_commandLine += "@ClinicNo VarChar(20),\n";
_commandLine += "@CATType int,\n";
_commandLine += "@CATShopID VarChar(8),\n";
_commandLine += "@CATTermID VarChar(8),\n";
// IBANNr and BICCode are written only to BusinessActor.
_commandLine += "@IBANNr VarChar(18),\n";
_commandLine += "@BICCode VarChar(8)\n";
_commandLine += ") \n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
// With XACT_ABORT on, a run-time error in any INSERT rolls back the whole transaction, so a
// MainActor row cannot remain without its BusinessActor and EconomySettingActor rows.
_commandLine += "SET XACT_ABORT ON\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "Declare @ActorID int\n";
_commandLine += "INSERT INTO MainActor\n";
_commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
// ActorType -11 and CreationType 1 are fixed literals, so every business this procedure creates
// carries those same two values.
_commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
// @@Identity is read right after the MainActor insert and before any other insert, so the inserts
// below all share the new MainActor key.
_commandLine += "set @ActorID = @@Identity\n";
_commandLine += " \n";
// The BusinessActor row uses the same @ActorID, which gives a one-to-one link with the MainActor
// row just created.
_commandLine += "INSERT INTO BusinessActor \n";
_commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode)  \n";
_commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode); \n";
_commandLine += "\n";
// Unlike UpdateBusiness, the economy-setting row is always inserted here, so every new business
// gets one even when all its values are NULL.
_commandLine += "INSERT INTO EconomySettingActor \n";
_commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
_commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
_commandLine += "\t\n";
_commandLine += "\t\t\t\t\t\t\t\t     \n";
// Example: a call with only @City set still inserts an address row, while a call with all four
// fields NULL inserts none.
_commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
_commandLine += "\tend\n";
_commandLine += "\n";
_commandLine += "COMMIT TRAN\n";
// The select runs after the commit and uses the generated @ActorID, so the caller learns the new
// business's ID from the result set.
_commandLine += "Exec SelectBusinessByID @ActorID\n";


			// The SP is returned with its command text set and nothing executed.
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Its build range begins at 1563, where InsertBusiness1563 ends, and runs up to Opus70
		/// build 1743.
		/// </summary>
		[OpusDB("InsertBusiness",800,OpusAppVer.Opus62,1563,OPUS.Main.OpusBuild.General,OpusAppVer.Opus70,1743)]
		public SP InsertBusiness1743()
		{
			SP sp = new SP("InsertBusiness",OpusAppVer.Opus62,1563,"",OpusAppVer.Opus70,1743);
			 
// Reset so this procedure text does not follow the text left by the previous method.
_commandLine  = ""; 
_commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
_commandLine += "( \n";
_commandLine += "@BusinessID int,\n";
_commandLine += "@BusinessLicenseID int,\n";
_commandLine += "@RespEmployee_ID int, \n";
_commandLine += "@Enterprise_ID int, \n";
_commandLine += "@BusinessName varchar(50), \n";
_commandLine += "@OrgNo varchar(50) ,\n";
_commandLine += "@Active bit,\n";
_commandLine += "@ActiveLicense bit, \n";
_commandLine += "@RegDate smalldatetime = null,\n";
_commandLine += "@RevDate smalldatetime = null,\n";
_commandLine += "@Notes varchar(2000) = '',\n";
_commandLine += "@Home varchar(30), \n";
_commandLine += "@Work varchar(30), \n";
_commandLine += "@Fax varchar(30), \n";
_commandLine += "@Mobile varchar(30), \n";
_commandLine += "@Address1 varchar(50),\n";
_commandLine += "@Address2 varchar(50),\n";
_commandLine += "@PostalCode varchar(10),\n";
_commandLine += "@City varchar(50),\n";
_commandLine += "@MunicipalityCode varchar(4),\n";
_commandLine += "@AddressDiffer bit,\n";
_commandLine += "@FirstName varchar(50), \n";
_commandLine += "@LastName varchar(50), \n";
_commandLine += "@Title varchar(20), \n";
_commandLine += "@Initials varchar(5),\n";
_commandLine += "@PersonalNo varchar(40),\n";
_commandLine += "@Sex tinyint,\n";
_commandLine += "@Profession varchar(50),\n";
_commandLine += "@Email varchar(50),\n";
_commandLine += "@BirthDate smalldatetime,\n";
/*Eco Settings*/;
_commandLine += "@ReminderFee Decimal(9,2),\n";
_commandLine += "@DaysToDue SmallInt,\n";
_commandLine += "@DaysDueToReminder1 SmallInt,\n";
_commandLine += "@DaysDueToReminder2 SmallInt,\n";
_commandLine += "@DaysToDeptRecovery SmallInt,\n";
_commandLine += "@RegistratedCompany bit,\n";
_commandLine += "@AccountType SmallInt,\n";
_commandLine += "@AccountNumber VarChar(20),\n";
_commandLine += "@MinInterestFee Decimal(9,2),\n";
_commandLine += "@DaysBeforeInterest SmallInt,\n";
_commandLine += "@UseOCR bit,\n";
_commandLine += "@OCRID VarChar(10),\n";
_commandLine += "@DeptRecoveryFee Decimal(9,2),\n";
_commandLine += "@InvoiceFee Decimal(9,2),\n";
_commandLine += "@PatDealsWithDentInc bit,\n";
_commandLine += "@InterestRate Decimal(9,2),\n";
_commandLine += "@PaymReceiver SmallInt,\n";
_commandLine += "@DaysReminder SmallInt,\n";
_commandLine += "@ReminderFee2 Decimal(9,2),\n";
_commandLine += "@MinLoss Decimal(9,2),\n";
_commandLine += "@AdmFee bit,\n";
_commandLine += "@InvoiceType SmallInt,\n";
_commandLine += "@InvoiceExtCheck bit,\n";
_commandLine += "@AbsenteeFee Decimal(9,2),\n";
_commandLine += "@UseEnterpriseEcoSettings bit,\n";
_commandLine += "@CostCenter VarChar(20),\n";
// @ResponsibilityNo is the only new parameter compared with InsertBusiness1563, and it is written
// only to BusinessActor.ResponsibilityNo.
_commandLine += "@ResponsibilityNo VarChar(20),\n";
_commandLine += "@SupplierNo VarChar(20),\n";
_commandLine += "@ClinicNo VarChar(20),\n";
_commandLine += "@CATType int,\n";
_commandLine += "@CATShopID VarChar(8),\n";
_commandLine += "@CATTermID VarChar(8),\n";
_commandLine += "@IBANNr VarChar(18),\n";
_commandLine += "@BICCode VarChar(8)\n";
_commandLine += ") \n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
// XACT_ABORT makes any run-time error inside the transaction undo all of the inserts.
_commandLine += "SET XACT_ABORT ON\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "Declare @ActorID int\n";
_commandLine += "INSERT INTO MainActor\n";
_commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
_commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
// @@Identity must be captured here, before the BusinessActor insert, so that all of the child rows
// get the MainActor key.
_commandLine += "set @ActorID = @@Identity\n";
_commandLine += " \n";
_commandLine += "INSERT INTO BusinessActor \n";
// The column list and the VALUES list must stay in the same order; ResponsibilityNo sits directly
// after CostCenter in both.
_commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode)  \n";
_commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode); \n";
_commandLine += "\n";
// Every new business gets an EconomySettingActor row, since no flag controls this insert.
_commandLine += "INSERT INTO EconomySettingActor \n";
_commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
_commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
_commandLine += "\t\n";
_commandLine += "\t\t\t\t\t\t\t\t     \n";
// No address row is created unless at least one of Address1, Address2, PostalCode or City is
// non-null.
_commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
_commandLine += "\tend\n";
_commandLine += "\n";
_commandLine += "COMMIT TRAN\n";
// Selecting by the generated @ActorID after the commit returns the saved business with its new
// key.
_commandLine += "Exec SelectBusinessByID @ActorID\n";


			sp.CommandLine = _commandLine;
			return sp;
		}
	}
}
