/*
 * Builds two successive texts of the SQL Server stored procedure dbo.UpdateBusiness and returns
 * each as an SP object whose CommandLine holds the full CREATE PROCEDURE script; nothing here runs
 * SQL. Each method clears the shared _commandLine member, appends the script piece by piece,
 * copies the finished text into the SP and returns it. The two scripts match line for line, except
 * that the second adds an optional @SFM parameter and writes it to BusinessActor.SFM. The first
 * method's numbers end at 2984 and the second's start at 2984, in both the OpusDB attribute and
 * the SP constructor. Inside the procedure, one transaction updates MainActor, AccountingSystem
 * and BusinessActor, writes EconomySettingActor and Address rows under conditions, and then
 * returns the business through one of two other procedures.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The name and the two number pairs here (2972 then 2984) are repeated in the SP
        /// constructor below in the same order. 805 and OpusBuild.General appear only in the
        /// attribute.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2984)]
        public SP UpdateBusiness2984()
        {
            // The SP is created with the same name and number pairs as the attribute. Its
            // CommandLine is filled in only after the whole script has been built.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2972, "", OpusAppVer.Opus71, 2984);
            // _commandLine is a class member, not a local, so it is cleared first. Without this,
            // the script would be appended to whatever text an earlier call on the same instance
            // left behind.
            _commandLine = "";
            // The script starts with CREATE PROCEDURE, so the returned text defines the procedure.
            // This method contains no ALTER or DROP step.
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            // @BusinessID keys the MainActor, BusinessActor, EconomySettingActor and Address rows,
            // and it is passed to the final lookup procedure. Parameters declared without a
            // default, like this one, must be supplied on every call. In this script only
            // @RevDate, @Notes and the block starting at @NorwegianRegisteredCompany have
            // defaults.
            _commandLine += "@BusinessID [int],\n";
            // @BusinessLicenseID selects the AccountingSystem row that is renamed below, and it is
            // also stored in BusinessActor.BusinessLicenseID.
            _commandLine += "@BusinessLicenseID int,\n";
            // The caller passes back the MainActor row's timestamp value. It is compared with
            // TS_MainActor below, and the MainActor, AccountingSystem and later changes happen only
            // when it still matches.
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
            // @UpdateEcoSettings decides two things: whether EconomySettingActor is written, and
            // which lookup procedure runs at the end. Only the value 1 counts as set. A 0 or a
            // null skips the eco write and ends with SelectBusinessByID.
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
            _commandLine += "@ExportInvoiceStatus SmallInt,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            // From here on every parameter has a default, so callers may omit them. An omitted
            // parameter is still written by the SET and INSERT lists below, so the column receives
            // null or 0 and does not keep its stored value.
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
			_commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
			_commandLine += "@EKelaFee Decimal(9,2) = null,\n";
			_commandLine += "@UseEKelaWarnings bit = 0,\n";
			_commandLine += "@UseAdminFee bit = 0,\n";
			_commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
			_commandLine += "@MunterClinicId varchar(4) = null,\n";
			_commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
			_commandLine += "@KelaId varchar(50) = null, \n";
			_commandLine += "@ExportInvoiceDate DateTime = null,\n";
			_commandLine += "@RollbackFeesForCredicare Bit = null,\n";
			_commandLine += "@CardType SmallInt = null,\n";
			_commandLine += "@BellarenCostCenter varchar(20) = null,\n";
			_commandLine += "@SubunitNumber varchar(20) = null,\n";
			_commandLine += "@AutogenHygien bit = 0,\n";
			_commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
			// The closing parenthesis is attached to the last parameter. A new parameter needs a
			// comma added here and the parenthesis moved, as the second script does for @SFM.
			_commandLine += "@AutogenProductNo SmallInt = null)\n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, each UPDATE and INSERT sends a row-count message to the client
            // ahead of the result set from the final lookup procedure.
            _commandLine += "SET NOCOUNT OFF; \n";
            // An omitted or null @RevDate takes the current time. Because the parameter is
            // smalldatetime, the value is rounded to the minute: for example, 10:15:40 is stored
            // as 10:16. This runs before the transaction starts, so MainActor.RevDate is never
            // null from this path.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction opens before the timestamp test, and the Commit below is reached on
            // both outcomes. When the timestamp does not match, an empty transaction is opened and
            // committed.
            _commandLine += "BEGIN TRAN\n";
            // This timestamp test guards the MainActor and AccountingSystem updates and every
            // statement after them up to END. If the timestamp does not match, they are all
            // skipped and no error is raised.
            _commandLine += "IF EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
            _commandLine += "BEGIN \n";
            _commandLine += "\tUPDATE MainActor \n";
            // MainActor receives the personal, contact and account fields. CompanyName is taken
            // from @BusinessName, and the same value goes to AccountingSystem next.
            _commandLine += "   SET Notes = @Notes, Active = @Active, RevDate = @RevDate, CompanyName = @BusinessName, OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE ActorID = @BusinessID; \n";
            // AccountingSystem is keyed by @BusinessLicenseID, not @BusinessID. If no row carries
            // that ID, the update touches zero rows and nothing fails.
            _commandLine += "\tUPDATE AccountingSystem \n";
            _commandLine += "   SET CompanyName = @BusinessName \n";
            _commandLine += "\tWHERE Accounting_ID = @BusinessLicenseID; \n";
            // This update sits inside the timestamp block. It runs only when @TS_Business matched.
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
			_commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId, SubunitNumber = @SubunitNumber ";
			_commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // EconomySettingActor takes one of two paths. If a row for the business exists and the
            // flag is 1, that row is updated in place.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines,\n";
            _commandLine += "            ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, CardType = @CardType, BellarenCostCenter = @BellarenCostCenter, AutogenHygien = @AutogenHygien, AutogenAmount = @AutogenAmount, AutogenProductNo = @AutogenProductNo \n";
			_commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            // If there is no row and the flag is 1, a row is inserted. So with the flag at 1
            // exactly one of the two branches runs. Example: a business without settings, with
            // @UpdateEcoSettings = 1, gets a new row whose ActorID is @BusinessID.
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // The column list and the VALUES list below are matched by position and must keep the
            // same order. Except for ActorID, they cover the same columns as the UPDATE above, so
            // a new setting has to be added to all three lists.
            _commandLine += "              (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo) \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo) \n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Every Address row with this Actor_ID is overwritten with the same values, because no
            // Priority or other filter is applied. Null parameters here clear the stored fields.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // A new address is created only if at least one of Address1, Address2, PostalCode or
            // City is non-null. MunicipalityCode or AddressDiffer alone never create a row.
            // Example: only @City given, no existing row, gives an insert; all four null gives no
            // insert.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The inserted row always gets Priority 1, and it takes MunicipalityCode and
            // AddressDiffer from the parameters even when those are null.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // This END closes the block opened after the timestamp test, so everything from the
            // MainActor update through the address step is skipped together.
            _commandLine += "END \n";
            // The commit follows the block on both paths. No statement in this script rolls back
            // or raises an error.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The lookup runs after the commit and outside the timestamp block. The caller
            // therefore receives the stored business whether or not the update was applied. The
            // flag picks the procedure: 1 calls GetBusinessWithEcoSettings, and anything else,
            // null included, calls SelectBusinessByID.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            // The complete script is copied into the SP only at this point. The _commandLine
            // member keeps the same text until the next method clears it.
            sp.CommandLine = _commandLine;

            // The SP is returned unexecuted. Running the script is left to whatever receives it.
            return sp;
        }

        /// <summary>
        /// This range starts at 2984, where the previous method's range ends, and runs to 2998. The
        /// same two pairs are repeated in the SP constructor below.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2984, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2998)]
        public SP UpdateBusiness2998()
        {
            // The constructor takes the same name and number pairs as the attribute above, in the
            // same order.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2984, "", OpusAppVer.Opus71, 2998);
            // The member is cleared again so this script does not continue the text built by
            // UpdateBusiness2984 when both are called on one instance.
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
            _commandLine += "@ExportInvoiceStatus SmallInt,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@MunterClinicId varchar(4) = null,\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
            _commandLine += "@KelaId varchar(50) = null, \n";
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null,\n";
            _commandLine += "@CardType SmallInt = null,\n";
            _commandLine += "@BellarenCostCenter varchar(20) = null,\n";
            _commandLine += "@SubunitNumber varchar(20) = null,\n";
            _commandLine += "@AutogenHygien bit = 0,\n";
            _commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
            // @AutogenProductNo now ends with a comma instead of the closing parenthesis, because
            // @SFM follows it as the new last parameter.
            _commandLine += "@AutogenProductNo SmallInt = null,\n";
            // @SFM defaults to 0. A caller that omits it still writes 0 into BusinessActor.SFM,
            // because the SET list below always includes the column.
            _commandLine += "@SFM bit = 0 )\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // Same as the first script: a null @RevDate becomes the current time, rounded to the
            // minute by smalldatetime, before the transaction opens.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            // The timestamp match again guards the MainActor and AccountingSystem updates and the
            // BusinessActor update, including SFM, with the steps after it.
            _commandLine += "IF EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
            _commandLine += "BEGIN \n";
            _commandLine += "\tUPDATE MainActor \n";
            _commandLine += "   SET Notes = @Notes, Active = @Active, RevDate = @RevDate, CompanyName = @BusinessName, OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE ActorID = @BusinessID; \n";
            _commandLine += "\tUPDATE AccountingSystem \n";
            _commandLine += "   SET CompanyName = @BusinessName \n";
            _commandLine += "\tWHERE Accounting_ID = @BusinessLicenseID; \n";
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            // SFM is appended as the last item of the BusinessActor SET list, after a comma added
            // to SubunitNumber. This is the only statement whose text differs from the first
            // script.
            _commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId, SubunitNumber = @SubunitNumber, SFM = @SFM ";
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // From here, the eco-settings step matches the first script. With the flag at 1, an
            // existing row is updated; otherwise one is inserted. With the flag at 0 or null,
            // neither happens.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines,\n";
            _commandLine += "            ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, CardType = @CardType, BellarenCostCenter = @BellarenCostCenter, AutogenHygien = @AutogenHygien, AutogenAmount = @AutogenAmount, AutogenProductNo = @AutogenProductNo \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            _commandLine += "              (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo) \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo) \n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // All Address rows for the business are updated when any exist. Otherwise a Priority 1
            // row is inserted, but only if one of the four address fields is non-null.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "END \n";
            // The commit is reached whether or not the timestamp matched, so a mismatch still ends
            // without an error.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // As before, the lookup runs outside the transaction. It returns the stored business
            // through GetBusinessWithEcoSettings when @UpdateEcoSettings is 1, and through
            // SelectBusinessByID otherwise.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            // The finished script, including the @SFM changes, is copied into the SP's
            // CommandLine.
            sp.CommandLine = _commandLine;

            // The SP is returned with its script unexecuted, just as UpdateBusiness2984 returns
            // its own.
            return sp;
        }
    }
}
