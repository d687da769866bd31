/*
 * Builds the SQL Server script for the dbo.InsertBusiness stored procedure in three forms, one per
 * method, and runs none of them. Each method passes the procedure name and a number pair (2998 to
 * 3059, 3059 to 3083, 3083 to 3084) to the SP constructor, sets CommandLine to a CREATE PROCEDURE
 * script and returns the SP. The procedure inserts a MainActor row, then BusinessActor and
 * EconomySettingActor rows keyed by the new actor id, and an Address row when any address part is
 * present. All of this runs in one transaction, after which it executes SelectBusinessByID for
 * that id. The later forms only add defaulted parameters and columns: two payment-reject fields,
 * then a national registry id.
 */
using System;
using System.Resources;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
        /// <summary>
        /// The attribute repeats the procedure name and the number pair 2998 and 3059 that the
        /// constructor call below also receives; the sibling methods carry the same 800 and
        /// OpusBuild.General arguments.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2998, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3059)]
        public SP InsertBusiness3059()
        {
            // The third constructor argument is an empty string in all three methods; only the
            // number pairs change from one method to the next.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2998, "", 
                OpusAppVer.Opus71, 3059);
		
            // _commandLine is a class field rather than a local, so it is cleared before
            // appending; otherwise any text already held in it would end up in front of this
            // CREATE PROCEDURE.
            _commandLine = "";
            // Every appended piece ends with \n, so the finished script has one parameter or
            // statement per line; the leading spaces before CREATE do no harm in T-SQL.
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
            // @RegDate and @RevDate default to null so callers may omit them; the body then
            // replaces a null with getDate(), while a value passed explicitly is kept.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Notes varchar(2000) = '',\n";
            // A parameter without a default, like each phone number here, must appear in every
            // call even when its value is null; SQL Server rejects an EXEC that leaves one out.
            _commandLine += "@Home varchar(30), \n";
            _commandLine += "@Work varchar(30), \n";
            _commandLine += "@Fax varchar(30), \n";
            _commandLine += "@Mobile varchar(30), \n";
            // These four address parts decide whether an Address row is written; MunicipalityCode
            // and AddressDiffer are stored with that row but never cause it on their own.
            _commandLine += "@Address1 varchar(50),\n";
            _commandLine += "@Address2 varchar(50),\n";
            _commandLine += "@PostalCode varchar(10),\n";
            _commandLine += "@City varchar(50),\n";
            _commandLine += "@MunicipalityCode varchar(4),\n";
            _commandLine += "@AddressDiffer bit,\n";
            _commandLine += "@FirstName varchar(50), \n";
            _commandLine += "@LastName varchar(50), \n";
            _commandLine += "@Title varchar(20), \n";
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            // @Sex is a tinyint, so only values 0 to 255 fit; anything outside fails the call
            // instead of being stored.
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            // Money values use Decimal(9,2): seven digits before the point and two after, so
            // 9999999.99 is the largest, and a value such as 12.345 is rounded to two places on
            // conversion.
            _commandLine += "@ReminderFee Decimal(9,2),\n";
            // The day counts are SmallInt, which holds -32768 to 32767; a larger count fails on
            // conversion.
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
            _commandLine += "@ResponsibilityNo VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20),\n";
            _commandLine += "@CATType int,\n";
            _commandLine += "@CATShopID VarChar(8),\n";
            _commandLine += "@CATTermID VarChar(8),\n";
            _commandLine += "@IBANNr VarChar(20),\n";
            _commandLine += "@BICCode VarChar(8),\n";
            _commandLine += "@ExportInvoicesForAllBussines bit,\n";
            _commandLine += "@ExportFileType tinyint,\n";
            // ExportFilePath is the only nvarchar parameter, so a path with characters outside the
            // database code page passes through intact, where the varchar parameters may lose
            // them.
            _commandLine += "@ExportFilePath nvarchar(4000),\n";
            _commandLine += "@ExportInvoiceStatus SmallInt,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, \n";
			// From here to the closing parenthesis every parameter has a default, so callers may
			// leave any of them out; the bit flags fall back to 0 or null and the rest to null.
			_commandLine += "@NorwegianRegisteredCompany bit = null,\n";
			_commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
			_commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@MunterClinicId varchar(4) = null,\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
            _commandLine += "@KelaId varchar(50) = null,\n";
            // ExportInvoiceDate is DateTime, not smalldatetime like RegDate and RevDate, so it
            // keeps seconds instead of being rounded to the minute.
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null,\n";
            _commandLine += "@CardType SmallInt = null,\n";
            _commandLine += "@BellarenCostCenter varchar(20) = null,\n";
            _commandLine += "@SubunitNumber varchar(20) = null,\n";
            _commandLine += "@AutogenHygien bit = 0,\n";
            _commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
            _commandLine += "@AutogenProductNo SmallInt = null,\n";
            _commandLine += "@SFM bit = 0, \n";
			// The closing parenthesis of the parameter list sits on this last parameter's line, so
			// a new parameter must go before it and this line must then gain a comma.
			_commandLine += "@OrgNrHealthID varchar(20) = null )\n";
            // AS starts the procedure body; every piece appended after this becomes part of the
            // stored procedure, not a separate batch.
            _commandLine += "AS \n";

            // With NOCOUNT OFF the client receives a rows-affected message for each insert ahead
            // of the result from SelectBusinessByID.
            _commandLine += "SET NOCOUNT OFF; \n";

            // getDate() is the server's current date and time; stored in smalldatetime it is
            // rounded to the nearest minute.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			// XACT_ABORT ON makes a runtime error in any of the inserts roll back the whole
			// transaction, so a MainActor row is not left behind without its BusinessActor and
			// EconomySettingActor rows.
			_commandLine += "SET XACT_ABORT ON\n";
			_commandLine += "BEGIN TRAN\n";
			// @ActorID carries the new MainActor key into the three later inserts and into the
			// final SelectBusinessByID call.
			_commandLine += "Declare @ActorID int\n";
			_commandLine += "INSERT INTO MainActor\n";
			// ActorType is fixed at -11 and CreationType at 1 for every business this procedure
			// creates; @BusinessName is stored in the CompanyName column.
			_commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
			// The VALUES list follows the column list above position by position, so a column
			// added there needs its parameter at the same position here.
			_commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            // @@Identity is read right after the MainActor insert so that it holds the value that
            // insert produced; another insert placed between the two would change what @ActorID
            // receives.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
			_commandLine += "INSERT INTO BusinessActor \n";
			// The BusinessActor column list is split across this piece and the next with no \n
			// between them, so the trailing comma after BICCode is what joins the two halves into
			// one list.
			_commandLine += "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
			_commandLine += "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId, SubunitNumber, SFM, OrgNrHealthID)\n";
            // This VALUES list is split the same way and must match the column list in count and
            // order, starting with @ActorID in the ActorID column.
            _commandLine += "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
            _commandLine += "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId, @SubunitNumber, @SFM, @OrgNrHealthID); \n";
            _commandLine += "\n";
            // EconomySettingActor receives the fee, reminder-day, interest and invoice-export
            // settings for the same @ActorID, so a new business always gets one settings row.
            _commandLine += "INSERT INTO EconomySettingActor \n";
			_commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo )  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo ); \n";
            _commandLine += "\t\n";
            
			// These tabs and spaces only produce a blank line in the script.
			_commandLine += "\t\t\t\t\t\t\t\t     \n";
			// Example: Address1, Address2 and PostalCode null but City given makes the OR true,
			// and one Address row is inserted; with all four null no Address row is written and
			// the rest of the procedure continues.
			_commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			// The Address row is linked to the new actor through Actor_ID and always gets Priority
			// 1 and the literal Name given here.
			_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
			_commandLine += "\tend\n";
			_commandLine += "\n";
			// COMMIT runs before the final call, so SelectBusinessByID reads committed rows and
			// runs outside the transaction.
			_commandLine += "COMMIT TRAN\n";
			// This procedure has no SELECT of its own, so the caller's result set is whatever
			// SelectBusinessByID returns for the new id.
			_commandLine += "Exec SelectBusinessByID @ActorID\n";
            // The text is only stored on the SP here; this method never connects to a database.
            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Same procedure with number pair 3059 and 3083; its first number equals the second number
        /// of InsertBusiness3059.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 3059, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3083)]
        public SP InsertBusiness3083()
        {            
             // Unlike InsertBusiness3059, this method builds its script in a local string, so it
             // neither reads nor changes _commandLine.
             SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 3059, "", 
                OpusAppVer.Opus71, 3083);
            // The verbatim string keeps its line breaks and indentation exactly as written, and
            // starts with a line break because the text begins on the line after @". It matches
            // the InsertBusiness3059 script apart from two new defaulted parameters,
            // @PaymentRejectDate and @PaymentReject, which are added at the end of the
            // EconomySettingActor column and VALUES lists. A comma is added after @OrgNrHealthID
            // so that they can follow it.
            string cl = @"
    CREATE PROCEDURE dbo.InsertBusiness 
( 
@BusinessID int,
@BusinessLicenseID int,
@RespEmployee_ID int, 
@Enterprise_ID int, 
@BusinessName varchar(50), 
@OrgNo varchar(50) ,
@Active bit,
@ActiveLicense bit, 
@RegDate smalldatetime = null,
@RevDate smalldatetime = null,
@Notes varchar(2000) = '',
@Home varchar(30), 
@Work varchar(30), 
@Fax varchar(30), 
@Mobile varchar(30), 
@Address1 varchar(50),
@Address2 varchar(50),
@PostalCode varchar(10),
@City varchar(50),
@MunicipalityCode varchar(4),
@AddressDiffer bit,
@FirstName varchar(50), 
@LastName varchar(50), 
@Title varchar(20), 
@Initials varchar(6),
@PersonalNo varchar(40),
@Sex tinyint,
@Profession varchar(50),
@Email varchar(50),
@BirthDate smalldatetime,
@ReminderFee Decimal(9,2),
@DaysToDue SmallInt,
@DaysDueToReminder1 SmallInt,
@DaysDueToReminder2 SmallInt,
@DaysToDeptRecovery SmallInt,
@RegistratedCompany bit,
@AccountType SmallInt,
@AccountNumber VarChar(20),
@MinInterestFee Decimal(9,2),
@DaysBeforeInterest SmallInt,
@UseOCR bit,
@OCRID VarChar(10),
@DeptRecoveryFee Decimal(9,2),
@InvoiceFee Decimal(9,2),
@PatDealsWithDentInc bit,
@InterestRate Decimal(9,2),
@PaymReceiver SmallInt,
@DaysReminder SmallInt,
@ReminderFee2 Decimal(9,2),
@MinLoss Decimal(9,2),
@AdmFee bit,
@InvoiceType SmallInt,
@InvoiceExtCheck bit,
@AbsenteeFee Decimal(9,2),
@UseEnterpriseEcoSettings bit,
@CostCenter VarChar(20),
@ResponsibilityNo VarChar(20),
@SupplierNo VarChar(20),
@ClinicNo VarChar(20),
@CATType int,
@CATShopID VarChar(8),
@CATTermID VarChar(8),
@IBANNr VarChar(20),
@BICCode VarChar(8),
@ExportInvoicesForAllBussines bit,
@ExportFileType tinyint,
@ExportFilePath nvarchar(4000),
@ExportInvoiceStatus SmallInt,
@EmailExtraNet varchar(50),
@PatDoNotDealWithHygInc bit,
@NorwegianRegisteredCompany bit = null,
@useCompanySpecificReportTexts bit = 0,
@EKelaFee Decimal(9,2) = null,
@UseEKelaWarnings bit = 0,
@UseAdminFee bit = 0,
@StandardAdminFee Decimal(9,2) = null,
@MunterClinicId varchar(4) = null,
@ChildAllowance Decimal(9,2) = null,
@KelaId varchar(50) = null,
@ExportInvoiceDate DateTime = null,
@RollbackFeesForCredicare Bit = null,
@CardType SmallInt = null,
@BellarenCostCenter varchar(20) = null,
@SubunitNumber varchar(20) = null,
@AutogenHygien bit = 0,
@AutogenAmount Decimal(9,2) = null,
@AutogenProductNo SmallInt = null,
@SFM bit = 0, 
@OrgNrHealthID varchar(20) = null, 
@PaymentRejectDate SmallDateTime = null,
@PaymentReject Bit = null
)
AS 
SET NOCOUNT OFF; 
if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()
SET XACT_ABORT ON
BEGIN TRAN
Declare @ActorID int
INSERT INTO MainActor
                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)
VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);
set @ActorID = @@Identity
 
INSERT INTO BusinessActor 
    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,
     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId, SubunitNumber, SFM, OrgNrHealthID)
VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, 
     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId, @SubunitNumber, @SFM, @OrgNrHealthID); 

INSERT INTO EconomySettingActor 
           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo, PaymentRejectDate, PaymentReject)  
VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo, @PaymentRejectDate, @PaymentReject); 

if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
    insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)
    end

COMMIT TRAN
Exec SelectBusinessByID @ActorID
";
            sp.CommandLine = cl;
            return sp;
        }


        /// <summary>
        /// Number pair 3083 and 3084 starts at the second number of InsertBusiness3083.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 3083, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3084)]
        public SP InsertBusiness3084()
        {            
             // Like InsertBusiness3083, this builds into a local string and leaves _commandLine
             // untouched.
             SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 3083, "", 
                OpusAppVer.Opus71, 3084);
            // This script differs from the InsertBusiness3083 one only in @NationalRegistryId
            // varchar(31) = null. It is declared before the payment-reject parameters and written
            // to NationalRegistryId, now the last BusinessActor column, so a call that omits it
            // inserts an explicit null into that column.
            string cl = @"
    CREATE PROCEDURE dbo.InsertBusiness 
( 
@BusinessID int,
@BusinessLicenseID int,
@RespEmployee_ID int, 
@Enterprise_ID int, 
@BusinessName varchar(50), 
@OrgNo varchar(50) ,
@Active bit,
@ActiveLicense bit, 
@RegDate smalldatetime = null,
@RevDate smalldatetime = null,
@Notes varchar(2000) = '',
@Home varchar(30), 
@Work varchar(30), 
@Fax varchar(30), 
@Mobile varchar(30), 
@Address1 varchar(50),
@Address2 varchar(50),
@PostalCode varchar(10),
@City varchar(50),
@MunicipalityCode varchar(4),
@AddressDiffer bit,
@FirstName varchar(50), 
@LastName varchar(50), 
@Title varchar(20), 
@Initials varchar(6),
@PersonalNo varchar(40),
@Sex tinyint,
@Profession varchar(50),
@Email varchar(50),
@BirthDate smalldatetime,
@ReminderFee Decimal(9,2),
@DaysToDue SmallInt,
@DaysDueToReminder1 SmallInt,
@DaysDueToReminder2 SmallInt,
@DaysToDeptRecovery SmallInt,
@RegistratedCompany bit,
@AccountType SmallInt,
@AccountNumber VarChar(20),
@MinInterestFee Decimal(9,2),
@DaysBeforeInterest SmallInt,
@UseOCR bit,
@OCRID VarChar(10),
@DeptRecoveryFee Decimal(9,2),
@InvoiceFee Decimal(9,2),
@PatDealsWithDentInc bit,
@InterestRate Decimal(9,2),
@PaymReceiver SmallInt,
@DaysReminder SmallInt,
@ReminderFee2 Decimal(9,2),
@MinLoss Decimal(9,2),
@AdmFee bit,
@InvoiceType SmallInt,
@InvoiceExtCheck bit,
@AbsenteeFee Decimal(9,2),
@UseEnterpriseEcoSettings bit,
@CostCenter VarChar(20),
@ResponsibilityNo VarChar(20),
@SupplierNo VarChar(20),
@ClinicNo VarChar(20),
@CATType int,
@CATShopID VarChar(8),
@CATTermID VarChar(8),
@IBANNr VarChar(20),
@BICCode VarChar(8),
@ExportInvoicesForAllBussines bit,
@ExportFileType tinyint,
@ExportFilePath nvarchar(4000),
@ExportInvoiceStatus SmallInt,
@EmailExtraNet varchar(50),
@PatDoNotDealWithHygInc bit,
@NorwegianRegisteredCompany bit = null,
@useCompanySpecificReportTexts bit = 0,
@EKelaFee Decimal(9,2) = null,
@UseEKelaWarnings bit = 0,
@UseAdminFee bit = 0,
@StandardAdminFee Decimal(9,2) = null,
@MunterClinicId varchar(4) = null,
@ChildAllowance Decimal(9,2) = null,
@KelaId varchar(50) = null,
@ExportInvoiceDate DateTime = null,
@RollbackFeesForCredicare Bit = null,
@CardType SmallInt = null,
@BellarenCostCenter varchar(20) = null,
@SubunitNumber varchar(20) = null,
@AutogenHygien bit = 0,
@AutogenAmount Decimal(9,2) = null,
@AutogenProductNo SmallInt = null,
@SFM bit = 0, 
@OrgNrHealthID varchar(20) = null, 
@NationalRegistryId varchar(31) = null,
@PaymentRejectDate SmallDateTime = null,
@PaymentReject Bit = null
)
AS 
SET NOCOUNT OFF; 
if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()
SET XACT_ABORT ON
BEGIN TRAN
Declare @ActorID int
INSERT INTO MainActor
                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)
VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);
set @ActorID = @@Identity
 
INSERT INTO BusinessActor 
    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,
     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId, SubunitNumber, SFM, OrgNrHealthID, NationalRegistryId)
VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, 
     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId, @SubunitNumber, @SFM, @OrgNrHealthID, @NationalRegistryId); 

INSERT INTO EconomySettingActor 
           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo, PaymentRejectDate, PaymentReject)  
VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo, @PaymentRejectDate, @PaymentReject); 

if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
    insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)
    end

COMMIT TRAN
Exec SelectBusinessByID @ActorID
";
            // As in the other two methods, the script is only stored on the returned SP; this
            // method executes nothing.
            sp.CommandLine = cl;
            return sp;
        }
	}
}
