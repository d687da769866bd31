/*
 * Builds the CREATE PROCEDURE text for dbo.UpdateBusiness in two forms and wraps each in an SP
 * object. Each SP carries the same name and numbers as its method's OpusDB attribute. Both methods
 * fill the class-level _commandLine string from empty, copy it to the SP's CommandLine and return
 * the SP, so neither depends on what the other left in that field. The generated procedure runs
 * inside one transaction: it updates MainActor and BusinessActor, then updates or inserts
 * EconomySettingActor and Address rows. After the commit it returns the business by calling one of
 * two other procedures. The second form differs only by the @UseEKelaWarnings parameter, which it
 * also writes to EconomySettingActor.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        /// <summary>
        /// The attribute's third and last numbers match the SP constructor's second and last
        /// arguments below. This method's range runs from 2254 to 2288, and UpdateBusiness2354
        /// starts at 2288, so the two definitions line up end to start.
        /// </summary>
        [OpusDB("UpdateBusiness",805,OpusAppVer.Opus71,2254,OPUS.Main.OpusBuild.General,OpusAppVer.Opus71,2288)]
        public SP UpdateBusiness2288()
        {
            // The empty fourth argument is passed as is, and the name and numbers repeat the
            // attribute on this method.
            SP oSP = new SP("UpdateBusiness", OpusAppVer.Opus71, 2254
                , "", OpusAppVer.Opus71, 2288);

// Resetting the shared field first matters because every later line appends with +=. Without it,
// text left by another generator method would end up in front of CREATE PROCEDURE.
_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
_commandLine += "(\n";
_commandLine += "@BusinessID [int],\n";
_commandLine += "@BusinessLicenseID int,\n";
_commandLine += "@TS_Business timestamp, \n";
_commandLine += "@RespEmployee_ID [int],\n";
_commandLine += "@Enterprise_ID [int],\n";
_commandLine += "@BusinessName [varchar](50),\n";
_commandLine += "@OrgNo [varchar](50),\n";
_commandLine += "@Active bit,\n";
_commandLine += "@ActiveLicense bit,\n";
// @RevDate and @Notes have defaults, so callers may omit them. A missing @RevDate becomes the
// current server time further down, while a missing @Notes writes an empty string to
// MainActor.Notes.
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
_commandLine += "@Initials varchar(6),\n";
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
_commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
_commandLine += "@UpdateEcoSettings bit,\n";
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
_commandLine += "@ExportFilePath nvarchar(4000),\n";
_commandLine += "@ExportInvoiceStatus tinyint,\n";
_commandLine += "@EmailExtraNet varchar(50),\n";
_commandLine += "@PatDoNotDealWithHygInc bit,\n";
// The last five parameters have defaults. A caller that leaves out, for example, @UseAdminFee and
// @StandardAdminFee stores 0 and NULL in EconomySettingActor when the economy step runs. All
// parameters above this line have no default, so every call must supply them.
_commandLine += "@NorwegianRegisteredCompany bit = null,\n";
_commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
_commandLine += "@EKelaFee Decimal(9,2) = null,\n";
_commandLine += "@UseAdminFee bit = 0,\n";
_commandLine += "@StandardAdminFee Decimal(9,2) = null)\n";
_commandLine += "AS \n";
// With NOCOUNT OFF, SQL Server reports a row count for each statement, including the UPDATEs and
// INSERTs inside the transaction. These counts come back before the result of the final exec.
_commandLine += "SET NOCOUNT OFF; \n";
// Example: a call with @RevDate omitted or NULL stores getDate() in MainActor.RevDate, while a
// call passing a value stores that value unchanged.
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "BEGIN TRAN\n";
// The begin after this timestamp test opens a block that ends before the commit, so the UPDATE
// MainActor and the BusinessActor, economy and address steps run only when it matches. A mismatch
// raises no error.
_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
_commandLine += "\t\t\n";
_commandLine += "\tUPDATE    MainActor \n";
// Every listed column is overwritten from its parameter, so a NULL parameter clears the column.
// Only Notes and RevDate have fallbacks, and both are applied earlier.
_commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
_commandLine += "\tWHERE     ActorID = @BusinessID\n";
_commandLine += "\n";
_commandLine += "\tUPDATE BusinessActor\n";
// This string deliberately ends without a newline, so the next append continues the same SET list
// with a leading comma. The newline appended after it then closes the list before WHERE.
_commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode";
_commandLine += ", NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts";
_commandLine += "\n";
_commandLine += "\tWHERE   ActorID = @BusinessID\n";
_commandLine += "\n";
// The economy step has three outcomes. If @updateEcoSettings is 1 and a row exists, it updates. If
// @updateEcoSettings is 1 and no row exists, it inserts. If @updateEcoSettings is 0, it leaves
// EconomySettingActor untouched whether or not a row exists.
_commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
_commandLine += "\tUPDATE    EconomySettingActor \n";
_commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee \n";
_commandLine += "\tWHERE     ActorID = @BusinessID\n";
_commandLine += "end\n";
// This branch is reached when the row is missing or the flag is not 1. The repeated flag test
// keeps a flag of 0 from inserting a row for a business that has none.
_commandLine += "else IF @updateEcoSettings = 1 begin \n";
_commandLine += "\tINSERT INTO EconomySettingActor \n";
_commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseAdminFee, StandardAdminFee)  \n";
_commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseAdminFee, @StandardAdminFee)\n";
_commandLine += "end\n";
_commandLine += "\n";
// An existing Address row for the actor is always overwritten with all six values, including
// NULLs. So passing every address parameter as NULL blanks that row rather than skipping it.
_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
_commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
_commandLine += "\t\tend\n";
// A new row is inserted only when at least one of Address1, Address2, PostalCode or City is
// non-null. Example: all four NULL with @MunicipalityCode '0301' inserts nothing, because
// MunicipalityCode and AddressDiffer are not part of the test.
_commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
// The inserted row gets Priority 1 and an empty Name, while the other columns come from the
// parameters. Actor_ID links it to @BusinessID, which the exists test above matches on.
_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
_commandLine += "\tend\n";
_commandLine += "\n";
_commandLine += "end\n";
// The commit sits after the end of the timestamp block, so the transaction opened by BEGIN TRAN is
// committed on both paths. On a timestamp mismatch the commit holds no changes.
_commandLine += "Commit tran\n";
_commandLine += "\n";
// The business is read back after the commit on every call, including a timestamp mismatch, so the
// caller receives the stored row either way. The flag picks the procedure: 1 calls
// GetBusinessWithEcoSettings, and any other value calls SelectBusinessByID.
_commandLine += "IF @updateEcoSettings  = 1\n";
_commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
_commandLine += "ELSE\n";
_commandLine += "     exec SelectBusinessByID @BusinessID\n";
            // The generated text is handed over only through CommandLine. The method itself never
            // runs it against a database.
            oSP.CommandLine = _commandLine;
            return oSP;
        }

        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2288, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2354)]
        public SP UpdateBusiness2354()
        {
            // As in the first method, the constructor's numbers mirror the attribute's third and
            // last values, with the same empty fourth argument.
            SP oSP = new SP("UpdateBusiness", OpusAppVer.Opus71, 2288
                , "", OpusAppVer.Opus71, 2354);

            // Same reset of the shared field as in the first method. The resulting text does not
            // depend on which generator ran before.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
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
            _commandLine += "@Initials varchar(6),\n";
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
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
            _commandLine += "@UpdateEcoSettings bit,\n";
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
            _commandLine += "@ExportFilePath nvarchar(4000),\n";
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            // The only new parameter in this form. Its default of 0 means callers written for the
            // earlier parameter list still work, and they store 0 in UseEKelaWarnings whenever the
            // economy step runs.
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null)\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            // As in the earlier version, the MainActor UPDATE and every other step up to the commit
            // depend on this timestamp test.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode";
            _commandLine += ", NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts";
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            // Same three-way economy step as above, with UseEKelaWarnings added to the SET list.
            // When the step runs, a caller that omits the parameter resets the column to 0.
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // The column list and the VALUES list below must stay in the same order.
            // UseEKelaWarnings sits between EKelaFee and UseAdminFee in both, so inserting a
            // column in only one of them would shift every later value.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // Same insert rule as the first form. A new Address row needs at least one of
            // Address1, Address2, PostalCode or City to be non-null.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "end\n";
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The read-back matches the first form. It runs after the commit whatever the
            // timestamp test decided, and @updateEcoSettings chooses which procedure returns the
            // business.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            // The finished text goes only into the returned SP's CommandLine, as in
            // UpdateBusiness2288.
            oSP.CommandLine = _commandLine;
            return oSP;
        }
    }
}
