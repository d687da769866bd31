/*
 * Builds the T-SQL text of two successive definitions of the UpdateBusiness stored procedure and
 * returns each one wrapped in an SP object; the SQL is not executed here. Each method clears the
 * shared _commandLine field, appends the whole CREATE PROCEDURE script piece by piece, copies it
 * into the SP's CommandLine and returns it. The version numbers in each method's OpusDB attribute
 * and SP constructor link the scripts into a chain: the first covers 2418 to 2440 and the second
 * 2440 to 2447. Inside the script, a timestamp check on MainActor decides whether any rows change.
 * When it passes, MainActor, BusinessActor, EconomySettingActor (optionally) and Address are
 * written inside one transaction. The procedure then always ends by selecting the business back.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region UpdateBusiness
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2418, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2440)]
        public SP UpdateBusiness2440()
        {
            // The from-version and to-version given here repeat the ones in the attribute above,
            // so the two must be changed together.
            SP _ob = new SP("UpdateBusiness", OpusAppVer.Opus71, 2418, ""
                , OpusAppVer.Opus71, 2440);
            // _commandLine is a field, not a local, and the lines below only append to it with +=.
            // Without this reset, text left over from an earlier builder call would end up in
            // front of CREATE PROCEDURE.
            _commandLine = "";

            // The script is a full CREATE statement rather than an ALTER, and the parameter list
            // runs until the closing parenthesis after @KelaId.
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n"; 
            // The caller passes the rowversion it read earlier. The concurrency check further down
            // compares it with the stored TS_MainActor.
            _commandLine += "@TS_Business timestamp, \n";
			_commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
            // The default is null rather than a date. The body replaces null with the current
            // time, so omitting @RevDate stamps the row with the time of the call, rounded to the
            // minute because the type is smalldatetime.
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
            // Decimal(9,2) holds at most 9999999.99. A value such as 12.345 is rounded to 12.35
            // when it is passed in.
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
            // Even though the name reads like a flag, this parameter is a VarChar(20). It is
            // written straight to BusinessActor.UseEnterpriseEcoSettings.
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
            // This flag alone decides whether EconomySettingActor is written, and which procedure
            // returns the result at the end. A NULL here behaves like 0, because "= 1" is not true
            // for NULL.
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

            // Every parameter from here to the end has a default, so callers may leave them out.
            // Omitted ones are stored as NULL, or as 0 for the bit flags defaulted to 0.
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@MunterClinicId varchar(4) = null,\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
            _commandLine += "@KelaId varchar(50) = null) \n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, row counts from each statement are sent to the client along with
            // the final result set.
            _commandLine += "SET NOCOUNT OFF; \n";

            // This default is filled in before the transaction starts, so every row stamped by
            // this call gets the same value.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            // Optimistic concurrency check. Rows change only when a MainActor row with this
            // ActorID still has the timestamp the caller passed in. If someone else has saved the
            // row since, or the ID does not exist, the whole block up to the matching end is
            // skipped. The transaction then commits with nothing changed.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            // This writes the person, contact, account and e-mail columns of the shared MainActor
            // row. Every listed column is overwritten, including with NULL when the caller passes
            // NULL.
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            // BusinessActor is updated by the same ActorID, so it relies on a matching row already
            // existing. If there is none, zero rows are affected and the script carries on.
            _commandLine += "\tUPDATE BusinessActor\n";
            // This string ends in ", " with no newline, and the next two appends continue the same
            // SET list. Dropping the trailing comma or the leading spaces would join column names
            // or break the syntax.
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, "; 
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            _commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId ";
            // This newline ends the SET list before WHERE. Without it, KelaId and WHERE would
            // still be separated only by the trailing space on the previous string.
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";

            // Economy settings are upserted only when @updateEcoSettings is 1. An existing row is
            // updated in place; otherwise the branch below inserts one.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            // This insert runs only when the flag is 1 and no EconomySettingActor row exists. With
            // the flag 0, both branches are skipped and the existing settings are left untouched.
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // The column list and the VALUES list below are matched by position. Adding a column
            // means adding it at the same place in both.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee)\n";
            _commandLine += "end\n";
            _commandLine += "\n";

            // An existing Address row for the business is always overwritten, including with
            // NULLs.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // A new Address row is created only if at least one of Address1, Address2, PostalCode
            // or City is non-null. For example, a PostalCode alone triggers an insert, but a
            // MunicipalityCode or AddressDiffer alone does not. The inserted row gets Priority 1
            // and an empty Name.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Closes the timestamp check opened at BEGIN TRAN. Every write above sits inside it.
            _commandLine += "end\n";
            // The commit runs whether or not the timestamp matched. A stale timestamp therefore
            // ends the transaction without error and without changes.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";

            // The business is always selected back, including when the timestamp check failed, so
            // the caller receives the current stored row and its new timestamp. The flag picks the
            // procedure that also returns economy settings.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";

            // Only the script text is stored. Running it is left to whatever consumes the returned
            // SP.
            _ob.CommandLine = _commandLine;
            return _ob;
        }

        /// <summary>
        /// Added columns
        /// @ExportInvoiceDate 
        /// @RollbackFeesForCredicare
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2440, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2447)]
        public SP UpdateBusiness2447()
        {
            // This step starts at 2440, the version the previous method ends at, and moves the
            // procedure to 2447.
            SP _ob = new SP("UpdateBusiness", OpusAppVer.Opus71, 2440, ""
                , OpusAppVer.Opus71, 2447);
            // Cleared again for the same reason as in UpdateBusiness2440, since both builders
            // append to the same field.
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
            // tinyint accepts only 0 to 255, while SmallInt accepts -32768 to 32767. A status such
            // as 300 was rejected by the 2440 script and is accepted by this one.
            // EconomySettingActor.ExportInvoiceStatus must be able to hold such values for the
            // insert or update to succeed.
            _commandLine += "@ExportInvoiceStatus SmallInt,\n"; // Changed here @since 2447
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
            // @KelaId is no longer the last parameter, so its line now ends in a comma instead of
            // the closing parenthesis.
            _commandLine += "@KelaId varchar(50) = null, \n";
            // Both new parameters default to NULL, so callers written for the 2440 signature still
            // work. For those callers, the update below writes NULL into the two new columns.
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null)\n";  
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";

            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction body is the same as in the 2440 script until the EconomySettingActor
            // statements.
            _commandLine += "BEGIN TRAN\n";
            // The same timestamp guard applies here: with a stale @TS_Business, none of the
            // statements up to the closing end run.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE BusinessActor\n";
            // The BusinessActor column list is the same as in the 2440 script; the two new
            // parameters are not written to this table.
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            _commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId ";
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";

            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            // The SET list now also writes ExportInvoiceDate and RollbackFeesForCredicare, which
            // appear at its very end.
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare\n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // The two new columns are appended at the end of both this column list and the VALUES
            // list below, keeping their positions aligned.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare)\n";
            _commandLine += "end\n";
            _commandLine += "\n";

            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // The rule is the same as in the 2440 script: an address row is inserted only when at
            // least one of the four main address fields is non-null.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "end\n";
            // This still commits after a failed timestamp check, leaving nothing changed.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";

            // As in the 2440 script, the result comes from one of two existing procedures, chosen
            // by the eco-settings flag. Their output therefore decides what the caller sees after
            // saving.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";

            // The finished script goes into the SP returned for the 2440 to 2447 step.
            _ob.CommandLine = _commandLine;
            return _ob;
        }

        #endregion
    }
}
