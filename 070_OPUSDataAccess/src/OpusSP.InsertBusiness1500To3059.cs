/*
 * Builds the T-SQL text of CREATE PROCEDURE statements for inserting enterprises and businesses,
 * with one builder method per procedure variant. Each method clears the shared _commandLine field,
 * appends the script line by line, copies it into a new SP object tagged with the procedure name
 * and version pairs, and returns that object; the OpusDB attribute on each method repeats those
 * pairs. Every generated procedure inserts a MainActor row inside a transaction, takes its
 * identity as @ActorID, uses it as the key for the detail rows that follow, commits, and then
 * calls a select procedure to return the new record. The two InsertBusiness variants take the same
 * parameters and differ in where the four phone numbers are stored.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// This layer has two main responsibilities:
	///		1. Build up the lists of the Opusglobal and OpusLocal stored procedures
	///		2. Manage which procedures to use according to the local db version
	/// </summary>
	internal partial class OpusSP
	{
	/// <summary>
	/// Builds the InsertEnterprise procedure script. The attribute and the SP constructor carry the
	/// same version pairs, Opus71/2972 and Opus71/3059, and the method name ends in the second
	/// number; the attribute also has a 1570 that the constructor does not take. A new variant
	/// needs its pairs in both places.
	/// </summary>
	[OpusDB("InsertEnterprise", 1570,OpusAppVer.Opus71, 2972, OpusAppVer.Opus71, 3059)]
	public SP InsertEnterprise3059()
	{
		// The name passed here matches the name in the CREATE PROCEDURE line below, and the empty
		// fourth argument is passed the same way by every builder in this file.
		SP sp = new SP("InsertEnterprise", OpusAppVer.Opus71, 2972, "", OpusAppVer.Opus71, 3059);

		// _commandLine is shared by all builders, so it is cleared first; without this the script
		// would begin with whatever text the previous builder left in it.
		_commandLine = "";
		_commandLine += "CREATE PROCEDURE dbo.InsertEnterprise\n";
		_commandLine += "( \n";
		_commandLine += "@EnterpriseID int,\n";
		_commandLine += "@RegisteredOffice varchar(50),\n";
		_commandLine += "@EnterpriseName varchar(50), \n";
		_commandLine += "@OrgNo varchar(50) ,\n";
		_commandLine += "@Active bit,\n";
		// Parameters with a default (= null, = '', = 0) may be left out by the caller; SQL Server
		// rejects a call that omits any parameter without one, such as @BirthDate.
		_commandLine += "@RegDate smalldatetime = null,\n";
		_commandLine += "@RevDate smalldatetime = null,\n";
		_commandLine += "@Notes varchar(2000) = '',\n";
		_commandLine += "@BirthDate smalldatetime,\n";
		_commandLine += "@FirstName varchar(50),\n";
		_commandLine += "@LastName varchar(50),\n";
		_commandLine += "@Title varchar(20),\n";
		_commandLine += "@Initials varchar(6),\n";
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
		_commandLine += "@PersonalNo varchar(40),\n";
		_commandLine += "@Sex tinyint,\n";
		_commandLine += "@Profession varchar(50),\n";
		_commandLine += "@Email varchar(50),\n";
		_commandLine += "@AccountType SmallInt,\n";
		_commandLine += "@AccountNumber VarChar(20),\n";
		_commandLine += "@ReminderFee Decimal(9,2), \n";
		_commandLine += "@DaysToDue SmallInt, \n";
		_commandLine += "@DaysDueToReminder1 SmallInt,\n";
		_commandLine += "@DaysDueToReminder2 SmallInt,\n";
		_commandLine += "@DaysToDeptRecovery SmallInt,\n";
		_commandLine += "@MinInterestFee Decimal(9,2), \n";
		_commandLine += "@DaysBeforeInterest SmallInt, \n";
		_commandLine += "@DeptRecoveryFee Decimal(9,2), \n";
		_commandLine += "@InvoiceFee Decimal(9,2), \n";
		_commandLine += "@PatDealsWithDentInc Bit, \n";
		_commandLine += "@InterestRate Decimal(9,2), \n";
		_commandLine += "@DaysReminder SmallInt, \n";
		_commandLine += "@ReminderFee2 Decimal(9,2), \n";
		_commandLine += "@MinLoss Decimal(9,2), \n";
		_commandLine += "@AdmFee Bit, \n";
		_commandLine += "@AbsenteeFee Decimal(9,2),\n";
		_commandLine += "@CostCenter varchar(20),\n";
		_commandLine += "@ExportInvoicesForAllBussines bit,\n";
		_commandLine += "@ExportFileType tinyint,\n";
		// @ExportFilePath is nvarchar(4000), unlike the varchar parameters around it, so the
		// parameter itself accepts Unicode characters in a path.
		_commandLine += "@ExportFilePath nvarchar(4000),\n";
		_commandLine += "@ExportInvoiceStatus smallint,\n";
		_commandLine += "@PatDoNotDealWithHygInc Bit,\n";
		_commandLine += "@UseAdminFee Bit = 0,\n";
		_commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
		_commandLine += "@ExportInvoiceDate DateTime,\n";
		_commandLine += "@RollbackFeesForCredicare Bit,\n";
		_commandLine += "@AutogenHygien Bit = 0,\n";
		_commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
		_commandLine += "@AutogenProductNo SmallInt = null \n";
		_commandLine += "\n";
		_commandLine += ") \n";
		_commandLine += "AS \n";
		// With NOCOUNT OFF the row-count message of each insert is sent to the client along with
		// the final result set.
		_commandLine += "SET NOCOUNT OFF; \n";
		// A null or omitted date becomes getDate(), the server's current time, so a caller that
		// leaves out both dates gets the time of the call in RegDate and RevDate.
		_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
		_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
		// With XACT_ABORT ON, a runtime error in any insert below rolls back the whole
		// transaction, so no MainActor row remains without its EnterpriseActor and
		// EconomySettingActor rows.
		_commandLine += "SET XACT_ABORT ON\n";
		_commandLine += "BEGIN TRAN\n";
		_commandLine += "Declare @ActorID int\n";
		_commandLine += "\n";
		// The enterprise name is stored in CompanyName, and the literal ActorType -12 marks the
		// row, where the business builders write -11; CreationType is fixed at 1. Phone numbers
		// are kept as MainActor columns here.
		_commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
		_commandLine += "\tVALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
		_commandLine += "\n";
		// @@Identity holds the last identity value generated in the session, here the new
		// MainActor key, so this assignment must follow the MainActor insert and precede the
		// inserts that use @ActorID.
		_commandLine += "set @ActorID = @@Identity\n";
		_commandLine += " \n";
		// EnterpriseActor and EconomySettingActor each get exactly one row keyed by the new
		// @ActorID.
		_commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice, CostCenter) \n";
		_commandLine += "VALUES     (@ActorID, @RegisteredOffice, @CostCenter); \n";
		_commandLine += "\n";
		// Unlike the business builders, this insert also writes the invoice export, admin fee and
		// autogen settings; parameters left at their defaults store 0 or null in those columns.
		_commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, AutogenHygien, AutogenAmount, AutogenProductNo)\n";
		_commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @AutogenHygien, @AutogenAmount, @AutogenProductNo);\n";
		_commandLine += "\n";
		// The address row is written only if at least one of Address1, Address2, PostalCode or
		// City is non-null; MunicipalityCode and AddressDiffer alone do not cause it. A city alone
		// gives one Address row with Priority 1 and an empty Name.
		_commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
		_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
		_commandLine += "\tend\n";
		_commandLine += "\n";
		// The select runs after COMMIT, outside the transaction, and returns the stored enterprise
		// by its new key as the procedure's result.
		_commandLine += "COMMIT TRAN\n";
		_commandLine += "Exec SelectEnterpriseByID @ActorID\n";

		// The finished script is handed to the SP object; the field keeps this text until the next
		// builder clears it.
		sp.CommandLine = _commandLine;
		return sp;
    }

	/// <summary>
	/// Builds the InsertBusiness variant tagged Opus60/1313 and Opus62/1500. Its second pair is the
	/// first pair of InsertBusiness1547, so the two variants meet at 1500. This one writes the
	/// phone numbers as separate Phone rows rather than MainActor columns.
	/// </summary>
	[OpusDB("InsertBusiness",800, OpusAppVer.Opus60, 1313, OpusAppVer.Opus62, 1500)]
	public SP InsertBusiness1500()
	{
		SP sp = new SP("InsertBusiness", OpusAppVer.Opus60, 1313, "", OpusAppVer.Opus62, 1500);

		_commandLine = "";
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
		// @Initials is varchar(5) here but varchar(6) in the enterprise procedure.
		_commandLine += "@Initials varchar(5),\n";
		_commandLine += "@PersonalNo varchar(40),\n";
		_commandLine += "@Sex tinyint,\n";
		_commandLine += "@Profession varchar(50),\n";
		_commandLine += "@Email varchar(50),\n";
		_commandLine += "@BirthDate smalldatetime,\n";
		_commandLine += "@ReminderFee Decimal(9,2),\n";
		_commandLine += "@DaysToDue SmallInt,\n";
		_commandLine += "@DaysDueToReminder1 SmallInt,\n";
		_commandLine += "@DaysDueToReminder2 SmallInt,\n";
		_commandLine += "@DaysToDeptRecovery SmallInt,\n";
		// Business-only settings such as @RegistratedCompany, @UseOCR, @PaymReceiver and the CAT
		// fields are written to BusinessActor, not EconomySettingActor.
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
		_commandLine += "@CATTermID VarChar(8)\n";
		_commandLine += ") \n";
		_commandLine += "AS \n";
		_commandLine += "SET NOCOUNT OFF; \n";
		_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
		_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
		_commandLine += "SET XACT_ABORT ON\n";
		_commandLine += "BEGIN TRAN\n";
		_commandLine += "Declare @ActorID int\n";
		// The MainActor insert mirrors the enterprise one, but with ActorType -11, @BusinessName
		// in CompanyName and no Home, Work, Fax or Mobile columns.
		_commandLine += "INSERT INTO MainActor\n";
		_commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber)\n";
		_commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber);\n";
		// The new MainActor key links all later rows, so it is read right after that insert and
		// before any other insert can change @@Identity.
		_commandLine += "set @ActorID = @@Identity\n";
		_commandLine += " \n";
		_commandLine += "INSERT INTO BusinessActor \n";
		// BusinessActor receives the licence, OCR, payment, invoice and CAT settings together with
		// the link values @Enterprise_ID and @RespEmployee_ID as given by the caller.
		_commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID)  \n";
		_commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID); \n";
		_commandLine += "\n";
		_commandLine += "INSERT INTO EconomySettingActor \n";
		// This EconomySettingActor insert fills 17 columns, without PatDoNotDealWithHygInc and the
		// export, admin fee and autogen columns that the enterprise version writes.
		_commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
		_commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
		_commandLine += "\t\n";
		_commandLine += "\t\t\t\t\t\t\t\t     \n";
		_commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
		_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
		_commandLine += "\tend\n";
		_commandLine += "\n";
		// Each non-null number becomes its own Phone row with Priority 1 and a fixed PhoneType_ID:
		// Home 2, Work 1, Fax 3, Mobile 4. Only @Work and @Mobile set gives two rows, of types 1
		// and 4; all four null gives none.
		_commandLine += "\tif (@Home is not null) begin\n";
		_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
		_commandLine += "\tend\n";
		_commandLine += "\tif (@Work is not null) begin\n";
		_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
		_commandLine += "\tend\n";
		_commandLine += "\tif (@Fax is not null ) begin\n";
		_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
		_commandLine += "\tend\n";
		_commandLine += "\n";
		_commandLine += "\tif (@Mobile is not null) begin\n";
		_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
		_commandLine += "\tend\n";
		_commandLine += "\n";
		_commandLine += "COMMIT TRAN\n";
		// After the commit, SelectBusinessByID returns the new business as the procedure's result.
		_commandLine += "Exec SelectBusinessByID @ActorID\n";

		sp.CommandLine = _commandLine;
		return sp;
	}

	/// <summary>
	/// Builds the InsertBusiness variant tagged Opus62/1500 and Opus62/1547, starting where
	/// InsertBusiness1500 ends. Parameters and the BusinessActor and EconomySettingActor inserts
	/// match that variant; the phone numbers move into MainActor columns and no Phone rows are
	/// written.
	/// </summary>
	[OpusDB("InsertBusiness",800, OpusAppVer.Opus62, 1500,OpusAppVer.Opus62, 1547)]
	public SP InsertBusiness1547()
	{
		SP sp = new SP("InsertBusiness", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus62, 1547);

		_commandLine = "";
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
		_commandLine += "@CATTermID VarChar(8)\n";
		_commandLine += ") \n";
		_commandLine += "AS \n";
		_commandLine += "SET NOCOUNT OFF; \n";
		_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
		_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
		_commandLine += "SET XACT_ABORT ON\n";
		_commandLine += "BEGIN TRAN\n";
		_commandLine += "Declare @ActorID int\n";
		_commandLine += "INSERT INTO MainActor\n";
		// Home, Work, Fax and Mobile are stored on the MainActor row itself, as in the enterprise
		// procedure, so a null number leaves its column null instead of skipping a Phone row.
		_commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
		_commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
		_commandLine += "set @ActorID = @@Identity\n";
		_commandLine += " \n";
		_commandLine += "INSERT INTO BusinessActor \n";
		_commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID)  \n";
		_commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID); \n";
		_commandLine += "\n";
		_commandLine += "INSERT INTO EconomySettingActor \n";
		_commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
		_commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
		_commandLine += "	\n";
		_commandLine += "								     \n";
		// The address insert is the only conditional step left in this variant, under the same
		// rule as in the other builders.
		_commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
		_commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
		_commandLine += "	end\n";
		_commandLine += "\n";
		_commandLine += "COMMIT TRAN\n";
		_commandLine += "Exec SelectBusinessByID @ActorID\n";

		sp.CommandLine = _commandLine;
		return sp;
	}
	}
}
